// Stand-in for Microsoft SQL Server (which does not run here): a small server that speaks SQL Server's
// TDS 7.4 protocol as Mono's System.Data.SqlClient sends it, answers the SQL Server Browser (UDP 1434) so
// that "<computer>\NEBULA08" resolves to its TCP port, and hands every statement on to PostgreSQL 15,
// rewriting T-SQL where the dialects differ. Each database it serves is a PostgreSQL database named
// sqlsrv_<name>. Binds to loopback only. Port: SQLSTANDIN_PORT (1433); PostgreSQL: SQLSTANDIN_PG*.
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace SqlServerStandIn
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            var srv = new Server();
            srv.Init();
            var listeners = new System.Collections.Generic.List<TcpListener>();
            foreach (var addr in new[] { IPAddress.Loopback, IPAddress.IPv6Loopback })
            {
                try { var l = new TcpListener(addr, srv.Port); l.Start(); listeners.Add(l); }
                catch (Exception e) { if (addr == IPAddress.Loopback) { Console.Error.WriteLine("cannot listen on port " + srv.Port + ": " + e.Message); return 1; } }
            }
            foreach (var l in listeners)
            {
                var lis = l;
                new Thread(() =>
                {
                    while (true)
                    {
                        var c = lis.AcceptTcpClient();
                        new Thread(() => new Session(srv, c).Run()) { IsBackground = true }.Start();
                    }
                }) { IsBackground = true }.Start();
            }
            var browser = new Thread(() => Browser(srv)) { IsBackground = true };
            browser.Start();
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," + srv.Port + " (instance " + srv.MachineName + "\\" + srv.Instance + ")");
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }

        // SQL Server Browser (SSRP): tells the TCP port for any instance name asked.
        static void Browser(Server srv)
        {
            UdpClient udp;
            try { udp = new UdpClient(new IPEndPoint(IPAddress.Loopback, 1434)); }
            catch (Exception e) { Console.Error.WriteLine("SQL Server Browser not started (UDP 1434): " + e.Message); return; }
            while (true)
            {
                try
                {
                    var from = new IPEndPoint(IPAddress.Any, 0);
                    var req = udp.Receive(ref from);
                    if (req.Length == 0 || req[0] < 2 || req[0] > 4) continue;
                    string inst = srv.Instance;
                    if (req[0] == 4 && req.Length > 1) inst = Encoding.ASCII.GetString(req, 1, req.Length - 1).TrimEnd('\0');
                    string s = "ServerName;" + srv.MachineName + ";InstanceName;" + inst.ToUpperInvariant() + ";IsClustered;No;Version;10.0.1600.22;tcp;" + srv.Port + ";;";
                    var body = Encoding.ASCII.GetBytes(s);
                    var resp = new byte[body.Length + 3];
                    resp[0] = 5; resp[1] = (byte)body.Length; resp[2] = (byte)(body.Length >> 8);
                    Buffer.BlockCopy(body, 0, resp, 3, body.Length);
                    udp.Send(resp, resp.Length, from);
                }
                catch (Exception e) { Session.Log("browser: " + e.Message); }
            }
        }
    }
}
