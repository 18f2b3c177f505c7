/*
 * Offers a static call that takes request XML, configuration data and a test-mode flag, and
 * answers with a string.
 */
using WorldPayActiveXConfiguration;

namespace WorldPayActiveXProcessing
{
    public class WorldPayActiveXProcess
    {
        public WorldPayActiveXProcess()
        {            
        }

        public static string ProcessHTTPPostCreditTransaction(string RequestXML, WorldPayActiveXConfigurationData configData, bool testmode = false)
        {
            // The result is an empty string whatever the arguments, and none of them is read.
            return "";
        }

    }
}
