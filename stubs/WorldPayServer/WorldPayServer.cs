// Stand-in for the hosted EMV card-processing server that WorldPayProcess posts to (setting
// WorldPayUrl in ObdeRo's App.config). A small HttpListener on 127.0.0.1 that reads the <TStream>
// request and answers an <RStream> computed from it: a Transaction with a positive Purchase amount
// (or a zero-amount EMVZeroAuth) is approved with a rising AuthCode and RecordNo, any other amount
// is declined; Admin and device commands succeed; BatchSummary totals the approved transactions
// since the last BatchClose. No card reader stands behind it, so the account comes from the
// request (masked) or stays blank. Requests without Basic authorization get HTTP 401.
// By hand: csharp -r:stubs/bin/Debug/Stubs.dll -e 'Stubs.WorldPayServer.Start(8087); System.Console.ReadLine();'
using System;
using System.Collections.Generic;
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
        private static readonly object sync = new object();
        private static HttpListener listener;
        private static long lastRecord = 100000;
        private static int batchNo = 1;
        private static readonly List<Entry> batch = new List<Entry>();

        private class Entry
        {
            public string TranCode, CardType, RecordNo;
            public decimal Amount;
        }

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
            listener = l;
            Thread thread = new Thread(() => Serve(l)) { IsBackground = true };
            thread.Start();
            return "http://127.0.0.1:" + port + "/ProcessEMVTransaction";
        }

        public static void Stop()
        {
            HttpListener l = listener;
            listener = null;
            if (l != null) l.Close();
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
                    string auth = context.Request.Headers["Authorization"] ?? "";
                    if (context.Request.HttpMethod != "POST" || !auth.StartsWith("Basic ") ||
                        !Encoding.ASCII.GetString(Convert.FromBase64String(auth.Substring(6))).Contains(":"))
                    {
                        context.Response.StatusCode = context.Request.HttpMethod != "POST" ? 405 : 401;
                        context.Response.Close();
                        continue;
                    }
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
            string tranCode = field("TranCode");
            XElement cmd = new XElement("CmdResponse",
                new XElement("ResponseOrigin", "Processor"),
                new XElement("DSIXReturnCode", "000000"));
            XElement tran = new XElement("TranResponse",
                new XElement("MerchantID", field("MerchantID")),
                new XElement("TranCode", tranCode));

            lock (sync)
            {
                XElement amount = request.Element("Amount");
                if (request.Name.LocalName == "Admin" || amount == null)
                {
                    AddStatus(cmd, "Success", "Success", field);
                    if (tranCode == "BatchSummary" || tranCode == "BatchClose")
                        tran.Add(BatchFields(tranCode));
                    return new XElement("RStream", cmd, tran).ToString();
                }

                decimal purchase = Number((string)amount.Element("Purchase"));
                decimal gratuity = Number((string)amount.Element("Gratuity"));
                bool approved = purchase > 0 || (purchase == 0 && tranCode == "EMVZeroAuth");
                AddStatus(cmd, approved ? "Approved" : "Declined", approved ? "AP" : "DECLINED", field);

                string acct = (string)request.Element("Account")?.Element("AcctNo") ?? "";
                string cardType = field("CardType") == "" ? "Credit" : field("CardType");
                string recordNo = field("RecordNo");
                string authCode = "";
                if (approved)
                {
                    long next = ++lastRecord;
                    authCode = (next % 1000000).ToString("000000", CultureInfo.InvariantCulture);
                    if (recordNo == "" || recordNo == "RecordNumberRequested")
                        recordNo = "RN" + next.ToString(CultureInfo.InvariantCulture);
                    Entry adjusted = tranCode == "AdjustByRecordNo" ? batch.FirstOrDefault(e => e.RecordNo == recordNo) : null;
                    if (adjusted != null)
                        adjusted.Amount = purchase + gratuity;
                    else if (!tranCode.EndsWith("PreAuth") && tranCode != "EMVZeroAuth")
                        batch.Add(new Entry { TranCode = tranCode, CardType = cardType, RecordNo = recordNo, Amount = purchase + gratuity });
                }
                tran.Add(
                    new XElement("AcctNo", acct.All(char.IsDigit) && acct.Length > 4 ? new string('X', acct.Length - 4) + acct.Substring(acct.Length - 4) : ""),
                    new XElement("CardType", cardType),
                    new XElement("AuthCode", approved ? authCode : ""),
                    new XElement("CaptureStatus", approved ? "Captured" : ""),
                    new XElement("RefNo", field("RefNo")),
                    new XElement("InvoiceNo", field("InvoiceNo")),
                    new XElement("Amount",
                        new XElement("Purchase", Format(purchase)),
                        new XElement("Authorize", Format(approved ? purchase + gratuity : 0)),
                        new XElement("Gratuity", Format(gratuity))),
                    new XElement("AcqRefData", field("AcqRefData") != "" ? field("AcqRefData") : (approved ? "K" + authCode : "")),
                    new XElement("RecordNo", approved ? recordNo : ""),
                    new XElement("ProcessData", field("ProcessData") != "" ? field("ProcessData") : (approved ? "|" + recordNo + "|" : "")),
                    new XElement("CardholderName", field("CardholderName")));
            }
            return new XElement("RStream", cmd, tran).ToString();
        }

        private static void AddStatus(XElement cmd, string status, string text, Func<string, string> field)
        {
            cmd.Add(new XElement("CmdStatus", status),
                new XElement("TextResponse", text),
                new XElement("SequenceNo", field("SequenceNo")),
                new XElement("UserTrace", field("UserTrace")));
        }

        /// <summary>Totals of the approved transactions since the last close (voids subtract); BatchClose starts a new batch.</summary>
        private static IEnumerable<XElement> BatchFields(string tranCode)
        {
            decimal[] sum = new decimal[8];
            foreach (Entry item in batch)
            {
                int slot = (item.CardType == "Debit" ? 4 : 0) + (item.TranCode.Contains("Return") ? 2 : 0);
                int sign = item.TranCode.Contains("Void") ? -1 : 1;
                sum[slot] += sign;
                sum[slot + 1] += sign * item.Amount;
            }
            XElement[] fields =
            {
                new XElement("BatchNo", batchNo.ToString(CultureInfo.InvariantCulture)),
                new XElement("BatchItemCount", ((int)(sum[0] + sum[2] + sum[4] + sum[6])).ToString(CultureInfo.InvariantCulture)),
                new XElement("NetBatchTotal", Format(sum[1] - sum[3] + sum[5] - sum[7])),
                new XElement("CreditPurchaseCount", ((int)sum[0]).ToString(CultureInfo.InvariantCulture)),
                new XElement("CreditPurchaseAmount", Format(sum[1])),
                new XElement("CreditReturnCount", ((int)sum[2]).ToString(CultureInfo.InvariantCulture)),
                new XElement("CreditReturnAmount", Format(sum[3])),
                new XElement("DebitPurchaseCount", ((int)sum[4]).ToString(CultureInfo.InvariantCulture)),
                new XElement("DebitPurchaseAmount", Format(sum[5])),
                new XElement("DebitReturnCount", ((int)sum[6]).ToString(CultureInfo.InvariantCulture)),
                new XElement("DebitReturnAmount", Format(sum[7]))
            };
            if (tranCode == "BatchClose")
            {
                batch.Clear();
                batchNo++;
            }
            return fields;
        }

        private static decimal Number(string text)
        {
            decimal value;
            return decimal.TryParse(text, NumberStyles.Number, CultureInfo.InvariantCulture, out value) ? value : 0;
        }

        private static string Format(decimal value)
        {
            return value.ToString("0.00", CultureInfo.InvariantCulture);
        }
    }
}
