/*
 * Builds a scratch web folder, writes a Task.xml with two tasks into its Bin folder, and has
 * NSupport read it. It then prints the task switches and tests address and e-mail helpers and
 * system identity calls.
 */
using System;
using System.IO;
using DrabeNix;
using NVar = CalvaFen.NVar;

namespace DrabeNixExample
{
    /// <summary>
    /// DrabeNix as a web host uses it: read the task switches from Bin\Task.xml, cut addresses to their
    /// domain, and ask the system for its identity (WMI answers only on Windows).
    /// </summary>
    internal static class Program
    {
        private static void Main()
        {
            NVar.IS_WINFORM = false;
            NVar.IS_LOCAL_SERVER = true;
            NVar.DIRECTORY_LOCAL_WEB = Path.Combine(Path.GetTempPath(), "DrabeNixExample") + Path.DirectorySeparatorChar;
            // CreateDirectory makes both folder levels and does not fail if they already exist, so
            // Task.xml can be written on every run.
            Directory.CreateDirectory(Path.Combine(NVar.DIRECTORY_LOCAL_WEB, "Bin"));
            // Task 1 is off and carries a detail text; task 3 is on and has none.
            File.WriteAllText(Path.Combine(NVar.DIRECTORY_LOCAL_WEB, "Bin", "Task.xml"),
                "<Tasks><Task><TaskID>1</TaskID><TaskSet>false</TaskSet><TaskDetail>Down for upgrade</TaskDetail></Task>" +
                "<Task><TaskID>3</TaskID><TaskSet>true</TaskSet></Task></Tasks>");

            NSupport.讀工作();
            // ERROR_MESSAGE is printed only when DATA_READ is false.
            Console.WriteLine("Task.xml read   : " + (NVar.DATA_READ ? "ok" : NVar.ERROR_MESSAGE));
            Console.WriteLine("Server active   : " + NVar.TASK_SERVER_ACTIVE + " (" + NVar.TASK_SERVER_ACTIVE_DETAIL + ")");
            Console.WriteLine("Hide AdSense    : " + NVar.TASK_HIDE_ADSENSE);

            Console.WriteLine("Domain          : " + NExtract.取網域_從網址("http://www.example.com/shop/cart?id=7"));
            Console.WriteLine("Main domain     : " + NExtract.取淨網域("https://dept.school.edu.tw:8443/path/page.asp"));
            Console.WriteLine("Valid e-mail    : " + NVerify.查電郵址格式("sales@example.com"));

            // The brackets make an empty UUID visible.
            Console.WriteLine("UUID            : [" + NSystem.取UUID() + "]");
            Console.WriteLine("Windows XP+     : " + NSystem.查作業系統大或等於(NEnum.OS.WINXP));
        }
    }
}
