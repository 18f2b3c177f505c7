using System;

namespace ObdeRo.Emp
{
    /// <summary>
    /// Modal list of the session employee's unfinished tasks of today, shown before clock-out,
    /// close shift, end of day and logout while tasks are open. "Continue" sets
    /// SaleFrontPage.EPTPEmp false, which lets the action go on; closing with X stops it.
    /// </summary>
    public class EmpPendingTaskPopup : EmpTaskPopup
    {
        public EmpPendingTaskPopup() : base("Pending Tasks", "Continue", true)
        {
        }

        protected override void BtnOK_Click(object sender, EventArgs e)
        {
            SaleFrontPage.EPTPEmp = false;
            base.BtnOK_Click(sender, e);
        }
    }
}
