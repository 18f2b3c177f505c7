// Stand-in for the first sync from the live back office: loads the sample rows of sample.sql
// (embedded) into an existing local database RMSWebCE.sdf, through the SQL CE stand-in.
using System.Data.SqlServerCe;
using System.IO;

namespace Stubs
{
    public static class SampleData
    {
        /// <summary>Runs every statement of sample.sql against the .sdf file at sdfPath.</summary>
        public static void Load(string sdfPath)
        {
            string script;
            using (Stream s = typeof(SampleData).Assembly.GetManifestResourceStream("Stubs.SampleData.sample.sql"))
            using (StreamReader r = new StreamReader(s))
                script = r.ReadToEnd();
            using (SqlCeConnection con = new SqlCeConnection("Data Source=" + sdfPath))
            {
                con.Open();
                foreach (string statement in SqlScript.Split(script))
                    using (SqlCeCommand cmd = new SqlCeCommand(statement, con))
                        cmd.ExecuteNonQuery();
            }
        }
    }
}
