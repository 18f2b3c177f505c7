// Stand-in for System.Data.SqlServerCe (Microsoft SQL Server Compact 4.0), the local database
// file RMSWebCE.sdf. The file is a SQLite database reached through Mono.Data.Sqlite; the T-SQL the
// program sends is read as SQL Server Compact reads it (see TSqlRewriter). Only the members the
// program calls are here.
using System;
using System.Data;
using System.IO;
using Mono.Data.Sqlite;

namespace System.Data.SqlServerCe
{
    public sealed class SqlCeConnection : IDisposable
    {
        internal readonly SqliteConnection Inner;

        public SqlCeConnection(string connectionString)
        {
            ConnectionString = connectionString;
            // SQL Server Compact does not create a missing database file on Open.
            Inner = new SqliteConnection("Data Source=" + TSqlRewriter.DataSourcePath(connectionString, false) + ";FailIfMissing=True");
        }

        public string ConnectionString { get; private set; }

        public void Open() { Inner.Open(); }

        public void Close() { Inner.Close(); }

        public void Dispose() { Inner.Dispose(); }
    }

    public sealed class SqlCeParameterCollection
    {
        readonly SqliteCommand cmd;
        internal SqlCeParameterCollection(SqliteCommand cmd) { this.cmd = cmd; }

        public SqliteParameter AddWithValue(string parameterName, object value)
        {
            return cmd.Parameters.AddWithValue(parameterName, value);
        }
    }

    public sealed class SqlCeCommand : IDisposable
    {
        internal readonly SqliteCommand Inner;
        readonly SqlCeConnection connection;

        public SqlCeCommand(string commandText, SqlCeConnection connection)
        {
            this.connection = connection;
            CommandText = commandText;
            Inner = new SqliteCommand(connection.Inner);
            Parameters = new SqlCeParameterCollection(Inner);
        }

        public string CommandText { get; set; }

        public SqlCeParameterCollection Parameters { get; private set; }

        internal void Prepare()
        {
            Inner.CommandText = TSqlRewriter.Rewrite(CommandText);
        }

        public int ExecuteNonQuery()
        {
            try
            {
                string table = TSqlRewriter.ReseedTable(CommandText);
                if (table != null)
                {
                    // The identity reseed changes nothing here, but the table must exist.
                    using (var check = new SqliteCommand("SELECT COUNT(*) FROM sqlite_master WHERE type='table' AND name=@t COLLATE NOCASE", connection.Inner))
                    {
                        check.Parameters.AddWithValue("@t", table);
                        if (Convert.ToInt32(check.ExecuteScalar()) == 0)
                            throw new SqliteException("The specified table does not exist. [ " + table + " ]");
                    }
                    return -1;
                }
                Prepare();
                return Inner.ExecuteNonQuery();
            }
            catch (Exception ex) { throw Log(ex); }
        }

        public IDataReader ExecuteReader()
        {
            try
            {
                Prepare();
                return Inner.ExecuteReader();
            }
            catch (Exception ex) { throw Log(ex); }
        }

        internal Exception Log(Exception ex)
        {
            Console.Error.WriteLine("SqlCe: " + ex.Message + " in: " + CommandText);
            return ex;
        }

        public void Dispose() { Inner.Dispose(); }
    }

    public sealed class SqlCeDataAdapter : IDisposable
    {
        readonly SqlCeCommand command;

        public SqlCeDataAdapter(SqlCeCommand selectCommand) { command = selectCommand; }

        /// <summary>Opens a closed connection for the fill and closes it again, as DbDataAdapter does.</summary>
        public int Fill(DataTable dataTable)
        {
            try
            {
                command.Prepare();
                int before = dataTable.Rows.Count;
                int n;
                using (var da = new SqliteDataAdapter(command.Inner))
                    n = da.Fill(dataTable);
                TSqlRewriter.ApplyScale(command.Inner, dataTable, before);
                return n;
            }
            catch (Exception ex) { throw command.Log(ex); }
        }

        public void Dispose() { }
    }

    /// <summary>Creates an empty database file, as SqlCeEngine.CreateDatabase does.</summary>
    public sealed class SqlCeEngine : IDisposable
    {
        readonly string path;

        public SqlCeEngine(string connectionString) { path = TSqlRewriter.DataSourcePath(connectionString, false); }

        public void CreateDatabase()
        {
            if (File.Exists(path))
                throw new IOException("File already exists. Try using a different database name. [ File name = " + path + " ]");
            using (var c = new SqliteConnection("Data Source=" + path))
                c.Open();
        }

        public void Dispose() { }
    }
}
