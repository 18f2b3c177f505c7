using System;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo.Emp
{
    /// <summary>
    /// Modal list of the session employee's tasks of today (EmpFunctions.ShowEmpTaskPopup opens it
    /// when there are any).
    /// </summary>
    public class EmpTaskPopup : EmpPopup
    {
        protected System.Windows.Forms.DataGridView DGVTasks;
        private readonly bool PendingOnly;

        public EmpTaskPopup() : this("Your Tasks For Today", "OK", false)
        {
        }

        /// <summary>The list of the unfinished tasks only (EmpPendingTaskPopup), with a close button.</summary>
        protected EmpTaskPopup(string Title, string OKText, bool PendingOnly) : base(Title, 520, 300, PendingOnly)
        {
            this.PendingOnly = PendingOnly;
            this.DGVTasks = MyTask.NewTaskGrid();
            this.DGVTasks.Location = new System.Drawing.Point(13, 45);
            this.DGVTasks.Size = new System.Drawing.Size(494, 195);
            this.panel1.Controls.Add(this.DGVTasks);
            this.panel1.Controls.Add(GreenButton("BtnOK", OKText, 13, 250, 494, this.BtnOK_Click));
            this.Load += new System.EventHandler(this.EmpTaskPopup_Load);
        }

        private void EmpTaskPopup_Load(object sender, EventArgs e)
        {
            DGVTasks.DataSource = MyTask.TodayTasks(SessionVariables.EmpID, PendingOnly);
        }

        protected virtual void BtnOK_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }
}
