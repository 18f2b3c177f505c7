// Stand-in for the hosted EMV card-processing server and the PIN pad behind it, which
// WorldPayProcess posts to (setting WorldPayUrl in ObdeRo's App.config). A small HttpListener on
// 127.0.0.1 that reads the <TStream> request and answers an <RStream> computed from it: a
// Transaction with a positive Purchase amount is approved with a rising AuthCode, any other amount
// (or none) is declined. The account is the request's AcctNo when it carries digits, otherwise the
// card the PIN pad stand-in reads (a fixed test card); the reply gives it masked.
// By hand: csharp -r:stubs/bin/Debug/Stubs.dll -e 'Stubs.WorldPayServer.Start(8087); System.Console.ReadLine();'
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Xml.Linq;

namespace Stubs
{
    public static class WorldPayServer
    {
        // The card the PIN pad stand-in reads when the request carries no card number.
        private const string PadCardNo = "4111111111111111", PadCardType = "VISA";

        private static readonly object sync = new object();
        private static long lastAuth;

        /// <summary>Starts listening on 127.0.0.1 (port 0 takes a free port); returns the address to post to.</summary>
        public static string Start(int port)
        {
            if (port == 0)
            {
                TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
                probe.Start();
                port = ((IPEndPoint)probe.LocalEndpoint).Port;
                probe.Stop();
            }
            HttpListener l = new HttpListener();
            l.Prefixes.Add("http://127.0.0.1:" + port + "/");
            l.Start();
            Thread thread = new Thread(() => Serve(l)) { IsBackground = true };
            thread.Start();
            return "http://127.0.0.1:" + port + "/ProcessEMVTransaction";
        }

        private static void Serve(HttpListener l)
        {
            while (l.IsListening)
            {
                HttpListenerContext context;
                try { context = l.GetContext(); }
                catch (Exception) { return; }
                try
                {
                    string body = new StreamReader(context.Request.InputStream, Encoding.ASCII).ReadToEnd();
                    byte[] reply = Encoding.UTF8.GetBytes(Answer(body));
                    context.Response.ContentType = "text/xml";
                    context.Response.ContentLength64 = reply.Length;
                    context.Response.OutputStream.Write(reply, 0, reply.Length);
                    context.Response.Close();
                }
                catch (Exception)
                {
                    context.Response.StatusCode = 400;
                    context.Response.Close();
                }
            }
        }

        private static string Answer(string requestXml)
        {
            XElement request = XDocument.Parse(requestXml).Root.Elements().First();
            Func<string, string> field = name => (string)request.Element(name) ?? "";
            XElement cmd = new XElement("CmdResponse");
            XElement tran = new XElement("TranResponse", new XElement("TranCode", field("TranCode")));
            decimal purchase;
            bool approved = decimal.TryParse((string)request.Element("Amount")?.Element("Purchase"), NumberStyles.Number, CultureInfo.InvariantCulture, out purchase) && purchase > 0;
            cmd.Add(new XElement("CmdStatus", approved ? "Approved" : "Declined"), new XElement("TextResponse", approved ? "AP" : "DECLINED"));

            string acct = (string)request.Element("Account")?.Element("AcctNo") ?? "";
            bool keyed = acct.Length > 4 && acct.All(char.IsDigit);
            if (!keyed) acct = PadCardNo;
            string authCode = "";
            if (approved)
                lock (sync) authCode = (++lastAuth % 1000000).ToString("000000", CultureInfo.InvariantCulture);
            tran.Add(
                new XElement("AcctNo", new string('X', acct.Length - 4) + acct.Substring(acct.Length - 4)),
                new XElement("CardType", keyed ? field("CardType") : PadCardType),
                new XElement("AuthCode", authCode),
                new XElement("RefNo", field("RefNo")),
                new XElement("InvoiceNo", field("InvoiceNo")),
                new XElement("Amount",
                    new XElement("Purchase", purchase.ToString("0.00", CultureInfo.InvariantCulture)),
                    new XElement("Authorize", (approved ? purchase : 0).ToString("0.00", CultureInfo.InvariantCulture))));
            return new XElement("RStream", cmd, tran).ToString();
        }
    }
}
