// Stand-in for SQL Server: listens on 127.0.0.1 for SQL Server's protocol (TDS) and hands every
// request to MariaDB through MySqlConnector. No answer is made up: each reply is MariaDB's result.
//
//   dotnet SqlServerStandIn.dll --port 1433 --mariadb "Server=127.0.0.1;Port=3307;User ID=root" --schemas <folder>
//
// --schemas names the folder that holds <database>.sql for each database that sp_attach_db or
// CREATE DATABASE ... FOR ATTACH may create.
using System.Net;
using System.Net.Sockets;

namespace SqlServerStandIn;

static class Program
{
    static int Main(string[] args)
    {
        int port = 1433;
        string mariadb = "Server=127.0.0.1;Port=3306;User ID=root";
        string schemas = AppContext.BaseDirectory;
        for (int i = 0; i + 1 < args.Length; i += 2)
        {
            switch (args[i])
            {
                case "--port": port = int.Parse(args[i + 1]); break;
                case "--mariadb": mariadb = args[i + 1]; break;
                case "--schemas": schemas = args[i + 1]; break;
                default: Console.Error.WriteLine("unknown option " + args[i]); return 2;
            }
        }
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine($"SQL Server stand-in on 127.0.0.1:{port}, over MariaDB ({mariadb})");
        while (true)
        {
            TcpClient client = listener.AcceptTcpClient();
            var session = new TdsSession(client, mariadb, schemas);
            new Thread(session.Run) { IsBackground = true }.Start();
        }
    }
}
