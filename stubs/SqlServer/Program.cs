// A stand-in for SQL Server written for this project: a small TDS server over SQLite, not the real thing.
// It listens on 127.0.0.1:<port>, speaks enough TDS 7.4 for System.Data.SqlClient, keeps each
// database in one SQLite file and translates the T-SQL the program sends into SQLite SQL.
//
//   dotnet build stubs/SqlServer
//   dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll --port 14330 --data /tmp/sqldata
//
// The first (and only) line on stdout is "listening on 127.0.0.1:<port>"; everything else goes to stderr.
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace SqlServerStub;

static class Log
{
    static readonly object Lock = new object();
    public static bool Verbose = Environment.GetEnvironmentVariable("SQLSTUB_VERBOSE") == "1";
    public static void Write(string msg)
    {
        lock (Lock) Console.Error.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") + " " + msg);
    }
    public static void Debug(string msg) { if (Verbose) Write(msg); }
}

static class Program
{
    static int Main(string[] args)
    {
        int port = 1433;
        string data = "sqlserver-data";
        for (int i = 0; i < args.Length; i++)
        {
            if ((args[i] == "--port" || args[i] == "-p") && i + 1 < args.Length) port = int.Parse(args[++i]);
            else if ((args[i] == "--data" || args[i] == "-d") && i + 1 < args.Length) data = args[++i];
            else if (args[i] == "--verbose") Log.Verbose = true;
            else { Console.Error.WriteLine("usage: SqlServer --port <port> --data <folder> [--verbose]"); return 2; }
        }
        data = Path.GetFullPath(data);
        Directory.CreateDirectory(data);
        SQLitePCL.Batteries_V2.Init();
        var server = new Server(data);
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        int actual = ((IPEndPoint)listener.LocalEndpoint).Port;
        Console.Out.WriteLine("listening on 127.0.0.1:" + actual);
        Console.Out.Flush();
        Log.Write("SQL Server stand-in listening on 127.0.0.1:" + actual + ", data folder " + data);
        while (true)
        {
            TcpClient client;
            try { client = listener.AcceptTcpClient(); }
            catch (Exception ex) { Log.Write("accept failed: " + ex.Message); continue; }
            var conn = new TdsConnection(server, client);
            var t = new Thread(conn.Run) { IsBackground = true, Name = "tds" };
            t.Start();
        }
    }
}
