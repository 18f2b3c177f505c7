// Stand-in for Microsoft.VisualBasic.PowerPacks.DataRepeater: a plain container control that shows
// its ItemTemplate panel once and keeps the data source it is given.
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    public class DataRepeaterItem : Panel
    {
    }

    public class DataRepeater : ContainerControl
    {
        private object dataSource;

        public DataRepeater()
        {
            ItemTemplate = new DataRepeaterItem();
            Controls.Add(ItemTemplate);
        }

        public DataRepeaterItem ItemTemplate { get; }
        public bool AllowUserToAddItems { get; set; }
        public bool AllowUserToDeleteItems { get; set; }
        public bool ItemHeaderVisible { get; set; }

        public object DataSource
        {
            get { return dataSource; }
            set { dataSource = value; }
        }

        /// <summary>The number of rows in the data source.</summary>
        public int ItemCount
        {
            get
            {
                if (dataSource is DataTable table) return table.Rows.Count;
                if (dataSource is IListSource source) return source.GetList().Count;
                if (dataSource is IList list) return list.Count;
                return 0;
            }
        }
    }
}
