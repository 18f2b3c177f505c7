/*
 * Holds the sender, recipient, subject, body, host, user name, password, port and SSL flag for
 * mail as private strings, and has no methods.
 */
using System.Web;
using System.Net.Mail;


namespace ObdeRo.App_Code
{
    class MailHelper
    {
        private string MailFrom;
        private string MailTo;
        private string MailSub;
        private string MailBody;

        private string Host;
        private string UName;
        private string Pass;
        private string Port;
        private string EnableSSL;
    }



}
