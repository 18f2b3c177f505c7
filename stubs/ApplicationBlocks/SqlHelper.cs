// Stand-in for Microsoft.ApplicationBlocks.Data.SqlHelper (Data Access Application Block) and the
// live SQL Server behind it. The "server" is a SQLite file named by the connection string's Data
// Source (a relative path is taken beside the exe). When the file is new it gets the server schema
// of RMSLive.sql (embedded): the tables the program queries, the views View_InvoiceCustomer and
// View_Employee_Details, and the bodies of the stored procedures (table StubProcedure). The same
// T-SQL reading as the SQL CE stand-in applies; a BIT column comes back as bool.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlServerCe;
using System.IO;
using Mono.Data.Sqlite;

namespace Microsoft.ApplicationBlocks.Data
{
    public sealed class SqlHelper
    {
        static readonly object createLock = new object();

        private SqlHelper() { }

        public static DataSet ExecuteDataset(string connectionString, CommandType commandType, string commandText)
        {
            return ExecuteDataset(connectionString, commandType, commandText, (SqlParameter[])null);
        }

        public static DataSet ExecuteDataset(string connectionString, CommandType commandType, string commandText, params SqlParameter[] commandParameters)
        {
            return Run(connectionString, commandType, commandText, commandParameters, cmd =>
            {
                DataSet ds = new DataSet();
                using (var da = new SqliteDataAdapter(cmd))
                    da.Fill(ds);
                if (ds.Tables.Count > 0)
                    TSqlRewriter.ApplyScale(cmd, ds.Tables[0], 0);
                return ds;
            });
        }

        public static int ExecuteNonQuery(string connectionString, CommandType commandType, string commandText, params SqlParameter[] commandParameters)
        {
            return Run(connectionString, commandType, commandText, commandParameters, cmd => cmd.ExecuteNonQuery());
        }

        public static object ExecuteScalar(string connectionString, CommandType commandType, string commandText, params SqlParameter[] commandParameters)
        {
            return Run(connectionString, commandType, commandText, commandParameters, cmd => cmd.ExecuteScalar());
        }

        static T Run<T>(string connectionString, CommandType commandType, string commandText, SqlParameter[] commandParameters, Func<SqliteCommand, T> body)
        {
            using (SqliteConnection con = Open(connectionString))
            using (SqliteCommand cmd = new SqliteCommand(con))
            {
                try
                {
                    cmd.CommandText = commandType == CommandType.StoredProcedure
                        ? ProcedureBody(con, commandText, commandParameters)
                        : TSqlRewriter.Rewrite(commandText);
                    if (commandParameters != null)
                        foreach (SqlParameter p in commandParameters)
                            if (p != null)
                                cmd.Parameters.AddWithValue(p.ParameterName, p.Value ?? DBNull.Value);
                    return body(cmd);
                }
                catch (Exception ex)
                {
                    Console.Error.WriteLine("SqlHelper: " + ex.Message + " in: " + commandText);
                    throw;
                }
            }
        }

        /// <summary>The SQL a stored procedure runs for the given @Action, from the server's StubProcedure table.</summary>
        static string ProcedureBody(SqliteConnection con, string name, SqlParameter[] commandParameters)
        {
            object action = DBNull.Value;
            if (commandParameters != null)
                foreach (SqlParameter p in commandParameters)
                    if (p != null && string.Equals(p.ParameterName, "@Action", StringComparison.OrdinalIgnoreCase))
                        action = p.Value ?? DBNull.Value;
            using (var find = new SqliteCommand("SELECT Body FROM StubProcedure WHERE Name=@Name AND (Action=@Action OR Action IS NULL) ORDER BY Action IS NULL", con))
            {
                find.Parameters.AddWithValue("@Name", name);
                find.Parameters.AddWithValue("@Action", action);
                object body = find.ExecuteScalar();
                if (body == null || body == DBNull.Value)
                    throw new InvalidOperationException("Could not find stored procedure '" + name + "' for action '" + action + "'.");
                return TSqlRewriter.Rewrite(body.ToString());
            }
        }

        internal static SqliteConnection Open(string connectionString)
        {
            string path = TSqlRewriter.DataSourcePath(connectionString, true);
            lock (createLock)
            {
                bool isNew = !File.Exists(path);
                SqliteConnection con = new SqliteConnection("Data Source=" + path);
                con.Open();
                if (isNew)
                {
                    using (Stream s = typeof(SqlHelper).Assembly.GetManifestResourceStream("Stubs.ApplicationBlocks.RMSLive.sql"))
                    using (StreamReader r = new StreamReader(s))
                        SqlScript.Run(con, r.ReadToEnd());
                }
                return con;
            }
        }
    }
}
