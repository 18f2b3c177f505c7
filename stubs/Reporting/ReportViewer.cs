// Stand-in for Microsoft.Reporting.WinForms (the ReportViewer control and its local report renderer).
// It keeps what the program hands it (report path, data sources); it renders no pages, so Render
// creates no streams and the program's Print() has nothing to print.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace Microsoft.Reporting.WinForms
{
    public enum ProcessingMode { Local }

    public delegate Stream CreateStreamCallback(string name, string extension, Encoding encoding, string mimeType, bool willSeek);

    public class ReportViewer : UserControl
    {
        public ProcessingMode ProcessingMode { get; set; }
        public LocalReport LocalReport { get; } = new LocalReport();
        public int DocumentMapWidth { get; set; }

        public void RefreshReport()
        {
        }
    }

    public class ReportDataSource
    {
        public ReportDataSource() { }

        public ReportDataSource(string name, object dataSourceValue)
        {
            Name = name;
            Value = dataSourceValue;
        }

        public string Name { get; set; }
        public object Value { get; set; }
    }

    public class ReportDataSourceCollection : Collection<ReportDataSource>
    {
    }

    public class Warning
    {
    }

    public class LocalReport
    {
        public string ReportPath { get; set; }
        public string ReportEmbeddedResource { get; set; }
        public bool EnableExternalImages { get; set; }
        public ReportDataSourceCollection DataSources { get; } = new ReportDataSourceCollection();

        public event SubreportProcessingEventHandler SubreportProcessing;

        /// <summary>No renderer stands behind this: no page is produced, so the callback is never called.</summary>
        public void Render(string format, string deviceInfo, CreateStreamCallback createStream, out Warning[] warnings)
        {
            warnings = new Warning[0];
        }
    }

    public delegate void SubreportProcessingEventHandler(object sender, SubreportProcessingEventArgs e);

    public class ReportParameterInfo
    {
        public string Name { get; set; }
        public IList<string> Values { get; } = new List<string>();
    }

    public class ReportParameterInfoCollection : Collection<ReportParameterInfo>
    {
        public ReportParameterInfo this[string name]
        {
            get
            {
                foreach (ReportParameterInfo p in this)
                    if (p.Name == name) return p;
                return null;
            }
        }
    }

    public class SubreportProcessingEventArgs : EventArgs
    {
        public ReportParameterInfoCollection Parameters { get; } = new ReportParameterInfoCollection();
        public ReportDataSourceCollection DataSources { get; } = new ReportDataSourceCollection();
    }
}
