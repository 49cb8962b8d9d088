// TDS 7.4 packets, tokens and data types of the SQL Server stand-in.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn
{
    public class TdsMessage { public byte Type; public byte Status; public byte[] Data; }

    public class TdsStream
    {
        readonly Stream s;
        public int PacketSize = 4096;
        public TdsStream(Stream s) { this.s = s; }

        void ReadFull(byte[] b, int off, int n)
        {
            while (n > 0) { int r = s.Read(b, off, n); if (r <= 0) throw new EndOfStreamException(); off += r; n -= r; }
        }

        public TdsMessage Read()
        {
            var ms = new MemoryStream(); byte type = 0, status = 0; bool first = true;
            var h = new byte[8];
            while (true)
            {
                ReadFull(h, 0, 8);
                int len = (h[2] << 8) | h[3];
                var body = new byte[len - 8]; ReadFull(body, 0, body.Length);
                if (first) { type = h[0]; status = h[1]; first = false; }
                ms.Write(body, 0, body.Length);
                if ((h[1] & 1) != 0) break;
            }
            return new TdsMessage { Type = type, Status = status, Data = ms.ToArray() };
        }

        public void Write(byte type, byte[] data)
        {
            int max = PacketSize - 8, off = 0; byte id = 1;
            do
            {
                int n = Math.Min(max, data.Length - off);
                var pkt = new byte[n + 8];
                pkt[0] = type; pkt[1] = (byte)(off + n >= data.Length ? 1 : 0);
                // Every packet header this stub writes carries the same fixed process ID bytes and
                // a zero window, whatever the session is; SQL Server puts the server process ID of
                // the current session in that field.
                pkt[2] = (byte)((n + 8) >> 8); pkt[3] = (byte)(n + 8); pkt[4] = 0; pkt[5] = 0x33; pkt[6] = id++; pkt[7] = 0;
                Buffer.BlockCopy(data, off, pkt, 8, n);
                s.Write(pkt, 0, pkt.Length);
                off += n;
            } while (off < data.Length);
            s.Flush();
        }
    }

    // TYPE_INFO of a column, parameter or return value.
    public class TypeInfo
    {
        public byte Type; public int MaxLen; public byte Prec, Scale; public byte[] Collation;
        public bool Plp { get { return (Type == 0xE7 || Type == 0xA7 || Type == 0xA5 || Type == 0xEF || Type == 0xAF || Type == 0xAD) && MaxLen == 0xFFFF; } }
        public static readonly byte[] DefaultCollation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

        public static TypeInfo Int(int n) { return new TypeInfo { Type = 0x26, MaxLen = n }; }
        public static TypeInfo Bit() { return new TypeInfo { Type = 0x68, MaxLen = 1 }; }
        public static TypeInfo Float(int n) { return new TypeInfo { Type = 0x6D, MaxLen = n }; }
        public static TypeInfo DateTime() { return new TypeInfo { Type = 0x6F, MaxLen = 8 }; }
        public static TypeInfo Decimal(byte p, byte s) { return new TypeInfo { Type = 0x6A, MaxLen = 17, Prec = p, Scale = s }; }
        public static TypeInfo NVarChar(bool max) { return new TypeInfo { Type = 0xE7, MaxLen = max ? 0xFFFF : 8000, Collation = DefaultCollation }; }
        public static TypeInfo VarBinary() { return new TypeInfo { Type = 0xA5, MaxLen = 0xFFFF }; }
        public static TypeInfo Guid() { return new TypeInfo { Type = 0x24, MaxLen = 16 }; }

        public static TypeInfo Read(BinaryReader r)
        {
            var ti = new TypeInfo { Type = r.ReadByte() };
            switch (ti.Type)
            {
                case 0x30: ti.MaxLen = 1; break; case 0x34: ti.MaxLen = 2; break; case 0x38: ti.MaxLen = 4; break; case 0x7F: ti.MaxLen = 8; break;
                case 0x32: ti.MaxLen = 1; break; case 0x3B: ti.MaxLen = 4; break; case 0x3E: ti.MaxLen = 8; break;
                case 0x3D: ti.MaxLen = 8; break; case 0x3A: ti.MaxLen = 4; break; case 0x3C: ti.MaxLen = 8; break; case 0x7A: ti.MaxLen = 4; break;
                case 0x1F: ti.MaxLen = 0; break;
                case 0x26: case 0x68: case 0x6D: case 0x6F: case 0x6E: case 0x24: ti.MaxLen = r.ReadByte(); break;
                case 0x6A: case 0x6C: case 0x37: case 0x3F: ti.MaxLen = r.ReadByte(); ti.Prec = r.ReadByte(); ti.Scale = r.ReadByte(); break;
                case 0x28: break;
                case 0x29: case 0x2A: case 0x2B: ti.Scale = r.ReadByte(); break;
                case 0xA7: case 0xAF: case 0xE7: case 0xEF: ti.MaxLen = r.ReadUInt16(); ti.Collation = r.ReadBytes(5); break;
                case 0xA5: case 0xAD: ti.MaxLen = r.ReadUInt16(); break;
                case 0x22: ti.MaxLen = r.ReadInt32(); break;
                case 0x23: case 0x63: ti.MaxLen = r.ReadInt32(); ti.Collation = r.ReadBytes(5); break;
                case 0xF1: { byte present = r.ReadByte(); if (present != 0) { ReadBVarChar(r); ReadBVarChar(r); ReadUsVarChar(r); } ti.MaxLen = 0xFFFF; break; }
                default: throw new TdsError(8016, "Unsupported parameter type 0x" + ti.Type.ToString("X2"));
            }
            return ti;
        }

        public static string ReadBVarChar(BinaryReader r) { int n = r.ReadByte(); return Encoding.Unicode.GetString(r.ReadBytes(n * 2)); }
        public static string ReadUsVarChar(BinaryReader r) { int n = r.ReadUInt16(); return Encoding.Unicode.GetString(r.ReadBytes(n * 2)); }

        static byte[] ReadPlp(BinaryReader r)
        {
            ulong total = r.ReadUInt64();
            if (total == 0xFFFFFFFFFFFFFFFF) return null;
            var ms = new MemoryStream();
            while (true) { uint n = r.ReadUInt32(); if (n == 0) break; var b = r.ReadBytes((int)n); ms.Write(b, 0, b.Length); }
            return ms.ToArray();
        }

        static readonly DateTime Base1900 = new DateTime(1900, 1, 1);

        public object ReadValue(BinaryReader r)
        {
            switch (Type)
            {
                case 0x1F: return null;
                case 0x30: return (int)r.ReadByte();
                case 0x34: return (int)r.ReadInt16();
                case 0x38: return r.ReadInt32();
                case 0x7F: return r.ReadInt64();
                case 0x32: return r.ReadByte() != 0;
                case 0x3B: return (double)r.ReadSingle();
                case 0x3E: return r.ReadDouble();
                case 0x3D: return ReadDateTime(r, 8);
                case 0x3A: return ReadDateTime(r, 4);
                case 0x3C: return ReadMoney(r, 8);
                case 0x7A: return ReadMoney(r, 4);
            }
            if (Plp) { var b = ReadPlp(r); if (b == null) return null; return Type == 0xA5 || Type == 0xAD ? (object)b : Decode(b); }
            switch (Type)
            {
                case 0xA7: case 0xAF: case 0xE7: case 0xEF: case 0xA5: case 0xAD:
                    {
                        int n = r.ReadUInt16(); if (n == 0xFFFF) return null;
                        var b = r.ReadBytes(n);
                        return Type == 0xA5 || Type == 0xAD ? (object)b : Decode(b);
                    }
                case 0x22: case 0x23: case 0x63:
                    {
                        int n = r.ReadInt32(); if (n == -1) return null;
                        var b = r.ReadBytes(n);
                        return Type == 0x22 ? (object)b : Decode(b);
                    }
                case 0xF1: { var b = ReadPlp(r); return b == null ? null : Encoding.Unicode.GetString(b); }
            }
            int len = r.ReadByte();
            if (len == 0) return null;
            switch (Type)
            {
                case 0x26: return len == 1 ? r.ReadByte() : len == 2 ? r.ReadInt16() : len == 4 ? (object)r.ReadInt32() : r.ReadInt64();
                case 0x68: return r.ReadByte() != 0;
                case 0x6D: return len == 4 ? (double)r.ReadSingle() : r.ReadDouble();
                case 0x6F: return ReadDateTime(r, len);
                case 0x6E: return ReadMoney(r, len);
                case 0x24: return new System.Guid(r.ReadBytes(16));
                case 0x6A: case 0x6C: case 0x37: case 0x3F:
                    {
                        byte sign = r.ReadByte(); var mag = r.ReadBytes(len - 1);
                        var bi = new BigInteger(mag.Concat(new byte[] { 0 }).ToArray());
                        decimal d = (decimal)bi;
                        for (int i = 0; i < Scale; i++) d /= 10m;
                        return sign == 0 ? -d : d;
                    }
                case 0x28: return new DateTime(1, 1, 1).AddDays(ReadUInt24(r));
                case 0x29: return new DateTime(1900, 1, 1).Add(ReadTime(r, len));
                case 0x2A: { var tm = ReadTime(r, len - 3); return new DateTime(1, 1, 1).AddDays(ReadUInt24(r)).Add(tm); }
                case 0x2B: { var tm = ReadTime(r, len - 5); var d = new DateTime(1, 1, 1).AddDays(ReadUInt24(r)).Add(tm); short off = r.ReadInt16(); return d.AddMinutes(off); }
            }
            throw new TdsError(8016, "Unsupported parameter type");
        }

        string Decode(byte[] b)
        {
            if (Type == 0xA7 || Type == 0xAF || Type == 0x23) return Encoding.GetEncoding(1252).GetString(b);
            return Encoding.Unicode.GetString(b);
        }

        static int ReadUInt24(BinaryReader r) { var b = r.ReadBytes(3); return b[0] | (b[1] << 8) | (b[2] << 16); }
        TimeSpan ReadTime(BinaryReader r, int n)
        {
            var b = r.ReadBytes(n); long v = 0;
            for (int i = n - 1; i >= 0; i--) v = (v << 8) | b[i];
            for (int i = Scale; i < 7; i++) v *= 10;
            return new TimeSpan(v);
        }
        static object ReadDateTime(BinaryReader r, int len)
        {
            if (len == 4) { int days = r.ReadUInt16(); int mins = r.ReadUInt16(); return Base1900.AddDays(days).AddMinutes(mins); }
            int d = r.ReadInt32(); uint t = r.ReadUInt32();
            return Base1900.AddDays(d).AddTicks((long)Math.Round(t * (10000000.0 / 300.0)));
        }
        static object ReadMoney(BinaryReader r, int len)
        {
            long v = len == 4 ? r.ReadInt32() : ((long)r.ReadInt32() << 32) | r.ReadUInt32();
            return v / 10000m;
        }

        public void WriteInfo(BinaryWriter w)
        {
            w.Write(Type);
            switch (Type)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6F: case 0x6E: case 0x24: w.Write((byte)MaxLen); break;
                case 0x6A: case 0x6C: w.Write((byte)MaxLen); w.Write(Prec); w.Write(Scale); break;
                case 0x28: break;
                case 0x29: case 0x2A: case 0x2B: w.Write(Scale); break;
                case 0xA7: case 0xAF: case 0xE7: case 0xEF: w.Write((ushort)MaxLen); w.Write(Collation ?? DefaultCollation); break;
                case 0xA5: case 0xAD: w.Write((ushort)MaxLen); break;
                default: throw new TdsError(8016, "Cannot return type 0x" + Type.ToString("X2"));
            }
        }

        // Converts to the type this TYPE_INFO returns (output parameters keep the client's type).
        public static TypeInfo ForOutput(TypeInfo given)
        {
            switch (given.Type)
            {
                case 0x30: case 0x34: case 0x38: case 0x7F: return Int(given.MaxLen);
                case 0x32: return Bit();
                case 0x3B: case 0x3E: return Float(8);
                case 0x3D: case 0x3A: case 0x28: case 0x2A: case 0x2B: case 0x29: return DateTime();
                case 0x3C: case 0x7A: case 0x6E: return Decimal(19, 4);
                case 0x22: return VarBinary();
                case 0x23: case 0x63: case 0xF1: return NVarChar(true);
                case 0xA7: case 0xAF: return new TypeInfo { Type = given.Type, MaxLen = given.MaxLen, Collation = given.Collation };
                case 0x6F: return DateTime();
                default: return given;
            }
        }

        public void WriteValue(BinaryWriter w, object v)
        {
            if (v is DBNull) v = null;
            if (Plp)
            {
                if (v == null) { w.Write(0xFFFFFFFFFFFFFFFF); return; }
                var b = Type == 0xA5 || Type == 0xAD ? ToBytes(v) : Encoding.Unicode.GetBytes(ToStr(v));
                w.Write((ulong)b.Length);
                if (b.Length > 0) { w.Write((uint)b.Length); w.Write(b); }
                w.Write((uint)0);
                return;
            }
            switch (Type)
            {
                case 0xE7: case 0xEF: case 0xA7: case 0xAF:
                    {
                        if (v == null) { w.Write((ushort)0xFFFF); return; }
                        var b = (Type == 0xA7 || Type == 0xAF ? Encoding.GetEncoding(1252) : Encoding.Unicode).GetBytes(ToStr(v));
                        w.Write((ushort)b.Length); w.Write(b); return;
                    }
                case 0xA5: case 0xAD:
                    {
                        if (v == null) { w.Write((ushort)0xFFFF); return; }
                        var b = ToBytes(v); w.Write((ushort)b.Length); w.Write(b); return;
                    }
            }
            if (v == null) { w.Write((byte)0); return; }
            switch (Type)
            {
                case 0x26:
                    w.Write((byte)MaxLen);
                    long l = Convert.ToInt64(v is bool ? ((bool)v ? 1 : 0) : v);
                    if (MaxLen == 1) w.Write((byte)l); else if (MaxLen == 2) w.Write((short)l); else if (MaxLen == 4) w.Write((int)l); else w.Write(l);
                    return;
                case 0x68: w.Write((byte)1); w.Write((byte)(ToBool(v) ? 1 : 0)); return;
                case 0x6D: w.Write((byte)8); w.Write(Convert.ToDouble(v)); return;
                case 0x6F:
                    {
                        var d = v is DateTime ? (DateTime)v : Convert.ToDateTime(v, System.Globalization.CultureInfo.InvariantCulture);
                        w.Write((byte)8);
                        var span = d - Base1900;
                        int days = (int)Math.Floor(span.TotalDays);
                        var rest = span - TimeSpan.FromDays(days);
                        w.Write(days); w.Write((uint)Math.Round(rest.Ticks * 300.0 / 10000000.0)); return;
                    }
                case 0x6A: case 0x6C:
                    {
                        decimal d = Convert.ToDecimal(v);
                        d = Math.Round(d, Scale);
                        var bi = new BigInteger(Math.Abs(d) * Pow10(Scale));
                        var mag = bi.ToByteArray(); var outb = new byte[16];
                        Array.Copy(mag, outb, Math.Min(16, mag.Length));
                        w.Write((byte)17); w.Write((byte)(d < 0 ? 0 : 1)); w.Write(outb); return;
                    }
                case 0x24: w.Write((byte)16); w.Write(v is Guid ? ((Guid)v).ToByteArray() : new Guid(v.ToString()).ToByteArray()); return;
            }
            throw new TdsError(8016, "Cannot write type 0x" + Type.ToString("X2"));
        }

        static decimal Pow10(int n) { decimal d = 1; for (int i = 0; i < n; i++) d *= 10; return d; }
        static bool ToBool(object v)
        {
            if (v is bool) return (bool)v;
            if (v is string) { var s = ((string)v).Trim(); return s == "1" || s.Equals("true", StringComparison.OrdinalIgnoreCase); }
            return Convert.ToDecimal(v) != 0;
        }
        public static string ToStr(object v)
        {
            if (v is string) return (string)v;
            if (v is DateTime) return ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss.fff");
            if (v is bool) return (bool)v ? "1" : "0";
            if (v is byte[]) return BitConverter.ToString((byte[])v).Replace("-", "");
            return Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture);
        }
        static byte[] ToBytes(object v) { return v is byte[] ? (byte[])v : Encoding.Unicode.GetBytes(ToStr(v)); }
    }

    // Builds the token stream of one response.
    public class TokenWriter
    {
        public MemoryStream Ms = new MemoryStream();
        public BinaryWriter W;
        long lastDone = -1;
        public TokenWriter() { W = new BinaryWriter(Ms, Encoding.Unicode); }

        public static void BVarChar(BinaryWriter w, string s) { s = s ?? ""; w.Write((byte)s.Length); w.Write(Encoding.Unicode.GetBytes(s)); }
        public static void UsVarChar(BinaryWriter w, string s) { s = s ?? ""; w.Write((ushort)s.Length); w.Write(Encoding.Unicode.GetBytes(s)); }

        public void EnvChange(byte type, string nv, string ov)
        {
            var b = new MemoryStream(); var w = new BinaryWriter(b);
            w.Write(type); BVarChar(w, nv); BVarChar(w, ov);
            W.Write((byte)0xE3); W.Write((ushort)b.Length); W.Write(b.ToArray());
        }
        public void EnvCollation()
        {
            W.Write((byte)0xE3); W.Write((ushort)(1 + 1 + 5 + 1)); W.Write((byte)7); W.Write((byte)5); W.Write(TypeInfo.DefaultCollation); W.Write((byte)0);
        }
        public void LoginAck(string prog)
        {
            var b = new MemoryStream(); var w = new BinaryWriter(b);
            // The TDS version and the server version written here are fixed bytes, the same for
            // every login whatever the client sent; SQL Server reports its own build's version in
            // LOGINACK.
            w.Write((byte)1); w.Write(new byte[] { 0x74, 0x00, 0x00, 0x04 }); BVarChar(w, prog); w.Write(new byte[] { 10, 0, 0x06, 0x40 });
            W.Write((byte)0xAD); W.Write((ushort)b.Length); W.Write(b.ToArray());
        }
        public void Message(bool error, int number, byte state, byte cls, string msg, string server, string proc, int line)
        {
            var b = new MemoryStream(); var w = new BinaryWriter(b);
            w.Write(number); w.Write(state); w.Write(cls); UsVarChar(w, msg); BVarChar(w, server); BVarChar(w, proc); w.Write(line);
            W.Write((byte)(error ? 0xAA : 0xAB)); W.Write((ushort)b.Length); W.Write(b.ToArray());
        }
        public void Done(byte token, ushort status, ushort cmd, long count)
        {
            if (token == 0xFD) lastDone = Ms.Position; else lastDone = -1;
            W.Write(token); W.Write(status); W.Write(cmd); W.Write(count);
        }
        // Marks the batch's last DONE as final (or appends one).
        public void FinishBatch()
        {
            W.Flush();
            if (lastDone >= 0 && lastDone + 13 == Ms.Length)
            {
                var buf = Ms.GetBuffer(); buf[lastDone + 1] &= 0xFE;
            }
            else Done(0xFD, 0, 0, 0);
        }
        public byte[] ToArray() { W.Flush(); return Ms.ToArray(); }

        public void ColMetadata(IList<string> names, IList<TypeInfo> types)
        {
            W.Write((byte)0x81); W.Write((ushort)names.Count);
            for (int i = 0; i < names.Count; i++)
            {
                // Every column gets user type 0 and the same flags word, whatever the column's
                // definition or source; SQL Server sets these flags per column, for example by
                // whether the column is nullable.
                W.Write((uint)0); W.Write((ushort)0x0009);
                types[i].WriteInfo(W);
                BVarChar(W, names[i]);
            }
        }
        public void Row(IList<TypeInfo> types, object[] vals)
        {
            W.Write((byte)0xD1);
            for (int i = 0; i < types.Count; i++) types[i].WriteValue(W, vals[i]);
        }
        public void ReturnStatus(int v) { W.Write((byte)0x79); W.Write(v); }
        public void ReturnValue(ushort ordinal, string name, TypeInfo ti, object v)
        {
            // Each return value is sent with the same status byte, user type 0 and zero flags, and
            // no per-parameter metadata is read from any procedure; SQL Server fills these from
            // the parameter that produced the value.
            W.Write((byte)0xAC); W.Write(ordinal); BVarChar(W, name); W.Write((byte)1); W.Write((uint)0); W.Write((ushort)0);
            ti.WriteInfo(W); ti.WriteValue(W, v);
        }
    }
}
