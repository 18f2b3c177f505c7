using System;
using System.IO;
using System.Text;

namespace ObdeRo.App_Code
{
    /// <summary>
    /// Sends raw bytes (ESC/POS commands) to a named print queue. No Windows spooler is reached
    /// here: the bytes of the queue go to the file Files/Printers/&lt;queue&gt;.prn in the working
    /// folder (the startup folder), which a spooler or a device can read.
    /// </summary>
    public class RawPrinterHelper
    {
        /// <summary>
        /// The string is turned into bytes one character per byte (0-255), as the ANSI conversion
        /// of the Windows spooler path does. Returns false when the bytes could not be written.
        /// </summary>
        public static bool SendStringToPrinter(string szPrinterName, string szString)
        {
            try
            {
                byte[] bytes = Encoding.GetEncoding(28591).GetBytes(szString);
                string folder = Path.Combine("Files", "Printers");
                Directory.CreateDirectory(folder);
                using (FileStream fs = new FileStream(Path.Combine(folder, szPrinterName + ".prn"), FileMode.Append, FileAccess.Write))
                {
                    fs.Write(bytes, 0, bytes.Length);
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
