namespace POS.Core.ViewModels
{
    /// <summary>
    /// Employee view model of the reserve fund screen. The screen creates one and keeps no data
    /// in it.
    /// </summary>
    public class viewEmployee
    {
    }
}

namespace POS.Core.Interfaces
{
}

namespace ObdeRo.Core.Models
{
    /// <summary>
    /// The signed-in employee, as passed with every reserve fund change.
    /// </summary>
    public class Employee
    {
        public string EmployeeID { get; set; }
        public string fname { get; set; }
    }

    /// <summary>
    /// State of the reserve fund: Value 1 means cash may be added (In), Value 0 means the cash
    /// added must be withdrawn first (Out). EmpUpdate and DateUpdate tell who changed it last
    /// and when.
    /// </summary>
    public class InOutStatus
    {
        public const string IsIn_Current = "IN";
        public const string IsOut_Current = "OUT";

        public int Value { get; set; }
        public string EmpUpdate { get; set; }
        public string DateUpdate { get; set; }
    }
}
