using System;
using System.IO;
using System.Data.SqlServerCe;

[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("ObdeRo.Tests")]

namespace ObdeRo.App_Code
{
    /// <summary>
    /// Builds the local database RMSWebCE.sdf from RMSWebCE.sql, which ships beside the exe, when
    /// the file is absent. Statements in the script end with ';'; lines starting "--" are comments.
    /// </summary>
    public static class LocalDatabase
    {
        public static void EnsureCreated()
        {
            if (File.Exists(SQLCEHelper.filepath.Replace('\\', Path.DirectorySeparatorChar)))
                return;

            string ScriptPath = Path.Combine(Path.GetDirectoryName(typeof(LocalDatabase).Assembly.Location), "RMSWebCE.sql");
            string Script = "";
            foreach (string Line in File.ReadAllLines(ScriptPath))
                if (!Line.TrimStart().StartsWith("--"))
                    Script += Line + "\n";

            using (SqlCeEngine Engine = new SqlCeEngine("Data Source=" + SQLCEHelper.filepath))
                Engine.CreateDatabase();
            using (SqlCeConnection Con = new SqlCeConnection("Data Source=" + SQLCEHelper.filepath))
            {
                Con.Open();
                foreach (string Statement in Script.Split(';'))
                {
                    if (Statement.Trim() == "")
                        continue;
                    using (SqlCeCommand Cmd = new SqlCeCommand(Statement, Con))
                        Cmd.ExecuteNonQuery();
                }
            }
        }
    }
}
