// Stand-in for the outside payment gateway that xCore's xGateway.Transaction.Request posts to
// (modGateway.URL_Gateway, "<host>/gateway"). It listens on 127.0.0.1 only, takes the
// form-encoded request and answers the form-encoded reply that xGateway.Transaction.Response
// parses, computed from the request:
//   - xKey missing                          -> xResult=E "Required: xKey"
//   - cc:sale / cc:credit                   -> amount must be > 0; amounts of 1000.00 or more are
//                                              declined ("Amount Over Limit"), others approved
//   - cc:refund / cc:void / cc:capture /    -> need the xRefNum of an earlier approval here; a
//     cc:voidrefund / cc:voidrelease           refund may not exceed the original amount
//   - any other command                     -> xResult=E "Unsupported Command"
// Every reply carries xResult, xStatus and a rising xRefNum (so the client never starts its
// recovery) and echoes xInvoice and xCommand; an approval adds xAuthCode, xAuthAmount and the
// masked xCardNum.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace Stubs.Gateway
{
    public sealed class GatewayServer : IDisposable
    {
        const decimal DeclineFromAmount = 1000.00m;

        // The commands of Request.QuickSale/QuickCredit and QuickRefund/QuickVoid/QuickCapture/QuickVoidRefund/QuickVoidRelease.
        static readonly string[] AmountCommands = { "cc:sale", "cc:credit" };
        static readonly string[] ReferenceCommands = { "cc:refund", "cc:void", "cc:capture", "cc:voidrefund", "cc:voidrelease" };

        readonly HttpListener listener = new HttpListener();
        readonly Thread worker;
        readonly object gate = new object();
        readonly Dictionary<long, decimal> approved = new Dictionary<long, decimal>();
        long lastRefNum = 100000000;
        int requestCount;

        /// <summary>Starts listening on 127.0.0.1 on a free port.</summary>
        public GatewayServer()
        {
            port = FreePort();
            listener.Prefixes.Add(BaseUrl);
            listener.Start();
            worker = new Thread(Serve) { IsBackground = true, Name = "GatewayServer" };
            worker.Start();
        }

        readonly int port;

        /// <summary>Base address, e.g. "http://127.0.0.1:59080/", for the xGatewayURL_* settings.</summary>
        public string BaseUrl => "http://127.0.0.1:" + port + "/";

        static int FreePort()
        {
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            return port;
        }

        void Serve()
        {
            while (listener.IsListening)
            {
                HttpListenerContext context;
                try { context = listener.GetContext(); }
                catch (Exception) { return; } // stopped
                try { Handle(context); }
                catch (Exception) { try { context.Response.Abort(); } catch (Exception) { } }
            }
        }

        void Handle(HttpListenerContext context)
        {
            var response = context.Response;
            Interlocked.Increment(ref requestCount);
            string body;
            using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8))
                body = reader.ReadToEnd();

            byte[] reply = Encoding.UTF8.GetBytes(Encode(Answer(Decode(body))));
            response.ContentType = "application/x-www-form-urlencoded";
            response.ContentLength64 = reply.Length;
            response.OutputStream.Write(reply, 0, reply.Length);
            response.Close();
        }

        /// <summary>The reply fields for one request.</summary>
        List<KeyValuePair<string, string>> Answer(Dictionary<string, string> request)
        {
            string Get(string name) => request.TryGetValue(name, out var value) ? value : "";
            string command = Get("xCommand").ToLowerInvariant();
            decimal.TryParse(Get("xAmount"), NumberStyles.Number, CultureInfo.InvariantCulture, out decimal amount);
            long.TryParse(Get("xRefNum"), NumberStyles.Integer, CultureInfo.InvariantCulture, out long originalRefNum);

            var reply = new List<KeyValuePair<string, string>>();
            void Add(string name, string value) => reply.Add(new KeyValuePair<string, string>(name, value));

            long refNum;
            string result, error = "";
            lock (gate)
            {
                refNum = ++lastRefNum;
                if (Get("xKey") == "") { result = "E"; error = "Required: xKey"; }
                else if (AmountCommands.Contains(command))
                {
                    if (amount <= 0) { result = "E"; error = "Invalid Amount"; }
                    else if (amount >= DeclineFromAmount) { result = "D"; error = "Amount Over Limit"; }
                    else { result = "A"; approved[refNum] = amount; }
                }
                else if (ReferenceCommands.Contains(command))
                {
                    if (!approved.TryGetValue(originalRefNum, out decimal originalAmount)) { result = "E"; error = "Original Transaction Not Found"; }
                    else if (command == "cc:refund" && amount > originalAmount) { result = "D"; error = "Amount Exceeds Original"; }
                    else
                    {
                        result = "A";
                        if (amount == 0) amount = originalAmount;
                    }
                }
                else { result = "E"; error = "Unsupported Command: " + Get("xCommand"); }
            }

            Add("xResult", result);
            Add("xStatus", result == "A" ? "Approved" : result == "D" ? "Declined" : "Error");
            Add("xError", error);
            Add("xRefNum", refNum.ToString(CultureInfo.InvariantCulture));
            Add("xInvoice", Get("xInvoice"));
            Add("xCommand", Get("xCommand"));
            if (result == "A")
            {
                Add("xAuthCode", (refNum % 1000000).ToString("000000", CultureInfo.InvariantCulture));
                Add("xAuthAmount", amount.ToString("0.00", CultureInfo.InvariantCulture));
                string card = Get("xCardNum");
                if (card.Length >= 5)
                    Add("xMaskedCardNumber", card.Substring(0, 1) + new string('x', card.Length - 5) + card.Substring(card.Length - 4));
            }
            return reply;
        }

        /// <summary>Parses "a=1&amp;b=x+y" (form encoding) into a case-insensitive dictionary.</summary>
        static Dictionary<string, string> Decode(string body)
        {
            var fields = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (string pair in body.Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries))
            {
                int equals = pair.IndexOf('=');
                string name = Unescape(equals < 0 ? pair : pair.Substring(0, equals));
                fields[name] = equals < 0 ? "" : Unescape(pair.Substring(equals + 1));
            }
            return fields;
        }

        static string Unescape(string text) => Uri.UnescapeDataString(text.Replace('+', ' '));

        static string Encode(IEnumerable<KeyValuePair<string, string>> fields) =>
            string.Join("&", fields.Select(f => Uri.EscapeDataString(f.Key) + "=" + Uri.EscapeDataString(f.Value ?? "")));

        public void Dispose()
        {
            try { listener.Stop(); listener.Close(); } catch (ObjectDisposedException) { }
            worker.Join(2000);
        }
    }
}
