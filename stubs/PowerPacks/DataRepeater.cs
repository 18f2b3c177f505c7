// Stand-in for Microsoft.VisualBasic.PowerPacks.DataRepeater: a plain container control that shows
// its ItemTemplate panel once and keeps the data source it is given.
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    public class DataRepeaterItem : Panel
    {
    }

    public class DataRepeater : ContainerControl
    {
        public DataRepeater()
        {
            ItemTemplate = new DataRepeaterItem();
            Controls.Add(ItemTemplate);
        }

        public DataRepeaterItem ItemTemplate { get; }
        public bool AllowUserToAddItems { get; set; }
        public bool AllowUserToDeleteItems { get; set; }
        public bool ItemHeaderVisible { get; set; }
        public object DataSource { get; set; }
    }
}
