using Microsoft.PointOfService;
using System.Drawing.Printing;

namespace ObdeRo.App_Code
{
    /// <summary>
    /// Receipt printing helper in ObdeRo.App_Code, declared without members.
    /// </summary>
    class InvPrintHelper
    {       
    }
}
