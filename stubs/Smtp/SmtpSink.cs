// Stand-in for the managers' mail server (EmpManagerAccessReason sends through SmtpClient): a
// minimal SMTP server on 127.0.0.1 that takes every message and writes it as an .eml file into a
// folder, where it can be read. No mail leaves the machine.
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace Stubs.Smtp
{
    public sealed class SmtpSink : IDisposable
    {
        readonly TcpListener listener;
        readonly Thread thread;
        int count;

        /// <summary>Listens on 127.0.0.1:port and stores messages in folder.</summary>
        public SmtpSink(int port, string folder)
        {
            Folder = folder;
            Directory.CreateDirectory(folder);
            listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            thread = new Thread(Run) { IsBackground = true };
            thread.Start();
        }

        readonly string Folder;

        void Run()
        {
            while (true)
            {
                TcpClient client;
                try { client = listener.AcceptTcpClient(); }
                catch (Exception) { return; }
                try { using (client) Serve(client); }
                catch (Exception) { }
            }
        }

        void Serve(TcpClient client)
        {
            NetworkStream stream = client.GetStream();
            StreamReader reader = new StreamReader(stream, Encoding.UTF8);
            StreamWriter writer = new StreamWriter(stream, new UTF8Encoding(false)) { NewLine = "\r\n", AutoFlush = true };
            writer.WriteLine("220 127.0.0.1 SMTP sink ready");
            string from = "";
            StringBuilder to = new StringBuilder();
            string line;
            while ((line = reader.ReadLine()) != null)
            {
                string cmd = line.Length >= 4 ? line.Substring(0, 4).ToUpperInvariant() : line.ToUpperInvariant();
                if (cmd == "EHLO") { writer.WriteLine("250-127.0.0.1"); writer.WriteLine("250 8BITMIME"); }
                else if (cmd == "HELO") writer.WriteLine("250 127.0.0.1");
                else if (cmd == "AUTH") writer.WriteLine("235 2.7.0 Accepted");
                else if (cmd == "MAIL") { from = line.Substring(line.IndexOf(':') + 1).Trim(); to.Clear(); writer.WriteLine("250 OK"); }
                else if (cmd == "RCPT") { to.Append(line.Substring(line.IndexOf(':') + 1).Trim()).Append(' '); writer.WriteLine("250 OK"); }
                else if (cmd == "DATA")
                {
                    writer.WriteLine("354 End data with <CR><LF>.<CR><LF>");
                    StringBuilder data = new StringBuilder();
                    data.Append("X-Envelope-From: ").Append(from).Append("\r\n");
                    data.Append("X-Envelope-To: ").Append(to.ToString().Trim()).Append("\r\n");
                    while ((line = reader.ReadLine()) != null && line != ".")
                        data.Append(line.StartsWith("..") ? line.Substring(1) : line).Append("\r\n");
                    int n = Interlocked.Increment(ref count);
                    File.WriteAllText(Path.Combine(Folder, DateTime.Now.ToString("yyyyMMdd-HHmmss") + "-" + n + ".eml"), data.ToString());
                    writer.WriteLine("250 OK queued");
                }
                else if (cmd == "RSET" || cmd == "NOOP") writer.WriteLine("250 OK");
                else if (cmd == "QUIT") { writer.WriteLine("221 Bye"); return; }
                else writer.WriteLine("250 OK");
            }
        }

        public void Dispose()
        {
            listener.Stop();
        }
    }
}
