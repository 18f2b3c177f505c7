using System;
using System.Data;
using System.Data.SqlServerCe;

namespace ObdeRo.App_Code
{
    /// <summary>
    /// Runs SQL against RMSWebCE.sdf with its values passed as @p0, @p1... parameters, in the way
    /// InvDetails does. Errors give 0 or an empty table, like SQLCEHelper.
    /// </summary>
    internal static class SQLCEParamHelper
    {
        private static SqlCeCommand BuildCommand(SqlCeConnection Con, string Qry, object[] Values)
        {
            SqlCeCommand Cmd = new SqlCeCommand(Qry, Con);
            for (int P = 0; P < Values.Length; P++)
                Cmd.Parameters.AddWithValue("@p" + P, Values[P] ?? DBNull.Value);
            return Cmd;
        }

        public static int Execute(string Qry, params object[] Values)
        {
            try
            {
                using (SqlCeConnection Con = new SqlCeConnection("Data Source=" + SQLCEHelper.filepath))
                using (SqlCeCommand Cmd = BuildCommand(Con, Qry, Values))
                {
                    Con.Open();
                    return Cmd.ExecuteNonQuery();
                }
            }
            catch (Exception) { return 0; }
        }

        public static DataTable GetTable(string Qry, params object[] Values)
        {
            DataTable DT = new DataTable();
            try
            {
                using (SqlCeConnection Con = new SqlCeConnection("Data Source=" + SQLCEHelper.filepath))
                using (SqlCeCommand Cmd = BuildCommand(Con, Qry, Values))
                using (SqlCeDataAdapter DA = new SqlCeDataAdapter(Cmd))
                {
                    DA.Fill(DT);
                }
            }
            catch (Exception) { }
            return DT;
        }
    }
}
