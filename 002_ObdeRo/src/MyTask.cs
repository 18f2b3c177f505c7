using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// "My Tasks" (embedded in the sales screen): the session employee's tasks of today, from
    /// TaskMaster (today between StartDate and EndDate) and the employee's TaskDetails rows.
    /// </summary>
    public class MyTask : Form
    {
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.DataGridView DGVTasks;

        public MyTask()
        {
            InitializeComponent();
        }

        private void MyTask_Load(object sender, EventArgs e)
        {
            DGVTasks.DataSource = TodayTasks(SessionVariables.EmpID, false);
        }

        /// <summary>
        /// Today's tasks of the employee, as CheckCompletedTask (AlnorexGlobleMth) finds them: a task
        /// is done when the first TaskDetails row of the employee has Status "True". With
        /// PendingOnly only the tasks not done are listed.
        /// </summary>
        internal static DataTable TodayTasks(string EmpID, bool PendingOnly)
        {
            DataTable Tasks = new DataTable();
            Tasks.Columns.Add("Task", typeof(string));
            Tasks.Columns.Add("Details", typeof(string));
            Tasks.Columns.Add("StartDate", typeof(string));
            Tasks.Columns.Add("EndDate", typeof(string));
            Tasks.Columns.Add("Status", typeof(string));

            string CurrDate = DateTime.Now.ToString("MM/dd/yyyy");
            DataTable DTTask = InvDetails.GetCeTable("SELECT * FROM TaskMaster WHERE OrgID=@p0 AND CONVERT(datetime, @p1, 101) BETWEEN CONVERT(datetime, StartDate, 101) AND CONVERT(datetime, EndDate, 101)", SessionVariables.OrgID, CurrDate);
            for (int i = 0; i < DTTask.Rows.Count; i++)
            {
                DataTable DT = InvDetails.GetCeTable("SELECT * FROM TaskDetails WHERE TaskID=@p0 AND EmpID=@p1", DTTask.Rows[i]["ID"].ToString(), EmpID);
                if (DT.Rows.Count == 0)
                    continue;
                bool Done = DT.Rows[0]["Status"].ToString() == "True";
                if (PendingOnly && Done)
                    continue;
                Tasks.Rows.Add(DTTask.Rows[i]["TaskName"].ToString(), DTTask.Rows[i]["TaskDetails"].ToString(),
                    DTTask.Rows[i]["StartDate"].ToString(), DTTask.Rows[i]["EndDate"].ToString(), Done ? "Completed" : "Pending");
            }
            return Tasks;
        }

        /// <summary>The read-only task list (this form, EmpTaskPopup).</summary>
        internal static DataGridView NewTaskGrid()
        {
            DataGridView Grid = new DataGridView();
            ((System.ComponentModel.ISupportInitialize)(Grid)).BeginInit();
            Grid.AllowUserToAddRows = false;
            Grid.AllowUserToDeleteRows = false;
            Grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            Grid.BackgroundColor = System.Drawing.Color.White;
            Grid.Name = "DGVTasks";
            Grid.ReadOnly = true;
            Grid.RowHeadersVisible = false;
            ((System.ComponentModel.ISupportInitialize)(Grid)).EndInit();
            return Grid;
        }

        private void InitializeComponent()
        {
            this.label1 = new System.Windows.Forms.Label();
            this.DGVTasks = NewTaskGrid();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.25F);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(800, 40);
            this.label1.TabIndex = 0;
            this.label1.Text = "My Tasks";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // DGVTasks
            // 
            this.DGVTasks.Dock = System.Windows.Forms.DockStyle.Fill;
            this.DGVTasks.TabIndex = 1;
            // 
            // MyTask
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(800, 450);
            this.Controls.Add(this.DGVTasks);
            this.Controls.Add(this.label1);
            this.Name = "MyTask";
            this.Text = "MyTask";
            this.Load += new System.EventHandler(this.MyTask_Load);
            this.ResumeLayout(false);
        }
    }
}
