using System;
using System.IO;
using System.Xml.Linq;
using Xunit;

namespace ObdeRo.Tests
{
    public class WorldPayTests
    {
        // Runs inside a separate AppDomain whose config file names the local card-processing server
        // in WorldPayUrl, as App.config does for the program.
        private static void SendSale()
        {
            AppDomain domain = AppDomain.CurrentDomain;
            WorldPayConfigurationData configData = new WorldPayConfigurationData();
            WorldPayTransactionData transData = new WorldPayTransactionData
            {
                InvoiceNo = "1001",
                RefNo = "1001",
                Amount = (string)domain.GetData("amount")
            };
            string request = WorldPayRequest.GetSaleRequest(configData, transData);
            domain.SetData("reply", WorldPayProcess.ProcessHTTPPostCreditTransaction(request, configData));
        }

        [Fact]
        public void SaleSentByWorldPayProcessComesBackApprovedForItsAmount()
        {
            string url = Stubs.WorldPayServer.Start(0);
            string config = Path.GetTempFileName();
            AppDomain domain = null;
            try
            {
                File.WriteAllText(config, new XElement("configuration", new XElement("appSettings",
                    new XElement("add", new XAttribute("key", "WorldPayUrl"), new XAttribute("value", url)))).ToString());
                domain = AppDomain.CreateDomain("WorldPay", null, new AppDomainSetup
                {
                    ApplicationBase = Path.GetDirectoryName(typeof(WorldPayTests).Assembly.Location),
                    ConfigurationFile = config
                });
                domain.SetData("amount", "25.50");
                domain.DoCallBack(SendSale);

                XElement reply = XDocument.Parse((string)domain.GetData("reply")).Root;
                Assert.Equal("Approved", (string)reply.Element("CmdResponse").Element("CmdStatus"));
                XElement tran = reply.Element("TranResponse");
                Assert.Equal("EMVSale", (string)tran.Element("TranCode"));
                Assert.Equal("1001", (string)tran.Element("InvoiceNo"));
                Assert.Equal("25.50", (string)tran.Element("Amount").Element("Purchase"));
                Assert.NotEqual("", (string)tran.Element("AuthCode"));
            }
            finally
            {
                if (domain != null) AppDomain.Unload(domain);
                Stubs.WorldPayServer.Stop();
                File.Delete(config);
            }
        }
    }
}
