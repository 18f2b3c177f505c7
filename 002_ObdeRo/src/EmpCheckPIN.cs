using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Switches the active employee: the PIN must be the one of SaleFrontPage.SwitchEmpID (the
    /// employee whose icon was clicked on the strip); that employee then becomes the active one
    /// and UpdateEventHandler is raised.
    /// </summary>
    public class EmpCheckPIN : EmpPinForm
    {
        public EmpCheckPIN(SaleFrontPage SFrontPage) : base("Switch Employee")
        {
        }

        protected override string FindEmp(string PINNo)
        {
            string[] SwitchEmp = LoggedEmp.SelectDTTable(SaleFrontPage.SwitchEmpID);
            return SwitchEmp[0] != null && SwitchEmp[1] == PINNo ? SwitchEmp[0] : "";
        }
    }
}
