// Stand-in for Microsoft Sync Framework 2.1 (Microsoft.Synchronization, .Data, .Data.SqlServer,
// .Data.SqlServerCe) and the sync server. Provisioning remembers the scopes of each store (by its
// connection string) for this process. SyncOrchestrator.Synchronize() copies the rows of the scope's
// table between the local file and the live server: the server named by the SqlConnection handed in
// is the SqlHelper stand-in's file (RMSLiveConnectionString), which is opened instead.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Configuration;
using System.Data.SqlClient;
using System.Data.SqlServerCe;
using System.Linq;
using Microsoft.ApplicationBlocks.Data;
using Microsoft.Synchronization.Data;
using Microsoft.Synchronization.Data.SqlServerCe;
using Mono.Data.Sqlite;

namespace Microsoft.Synchronization
{
    public enum SyncDirectionOrder { Upload, Download, UploadAndDownload, DownloadAndUpload }

    public abstract class SyncProvider { }

    public class SyncOperationStatistics
    {
    }

    public class SyncOrchestrator
    {
        public SyncProvider LocalProvider { get; set; }
        public SyncProvider RemoteProvider { get; set; }
        public SyncDirectionOrder Direction { get; set; }

        /// <summary>
        /// The scope "&lt;Table&gt;Scope" syncs the table: Upload writes the local rows that the live file
        /// lacks or holds otherwise (by primary key, in the columns both have), Download the reverse,
        /// UploadAndDownload both. A table the live file lacks is made as the local one. Nothing is deleted.
        /// </summary>
        public SyncOperationStatistics Synchronize()
        {
            SqlCeSyncProvider local = (SqlCeSyncProvider)LocalProvider;
            string table = local.ScopeName.Substring(0, local.ScopeName.Length - "Scope".Length);
            using (SqliteConnection live = SqlHelper.Open(ConfigurationManager.ConnectionStrings["RMSLiveConnectionString"].ConnectionString))
            {
                Run(live, "ATTACH DATABASE @p0 AS client", TSqlRewriter.DataSourcePath(local.Connection.ConnectionString, false));
                object create = Scalar(live, "SELECT sql FROM client.sqlite_master WHERE type='table' AND name=@p0 COLLATE NOCASE", table);
                if (create == null)
                    throw new InvalidOperationException("The table '" + table + "' of scope '" + local.ScopeName + "' does not exist.");
                if (Scalar(live, "SELECT sql FROM main.sqlite_master WHERE type='table' AND name=@p0 COLLATE NOCASE", table) == null)
                    Run(live, (string)create);
                if (Direction != SyncDirectionOrder.Download)
                    Copy(live, "client", "main", table);
                if (Direction != SyncDirectionOrder.Upload)
                    Copy(live, "main", "client", table);
            }
            return new SyncOperationStatistics();
        }

        static void Copy(SqliteConnection con, string from, string to, string table)
        {
            var toColumns = Columns(con, to, table);
            string[] both = Columns(con, from, table).Where(c => toColumns.Contains(c, StringComparer.OrdinalIgnoreCase)).Select(c => "[" + c + "]").ToArray();
            string cols = string.Join(",", both);
            Run(con, "INSERT INTO " + to + ".[" + table + "] (" + cols + ") SELECT * FROM (SELECT " + cols + " FROM " + from + ".[" + table + "] EXCEPT SELECT " + cols + " FROM " + to + ".[" + table + "]) WHERE 1" +
                " ON CONFLICT DO UPDATE SET " + string.Join(",", both.Select(c => c + "=excluded." + c)));
        }

        static List<string> Columns(SqliteConnection con, string db, string table)
        {
            var names = new List<string>();
            using (var cmd = new SqliteCommand("PRAGMA " + db + ".table_info([" + table + "])", con))
            using (var r = cmd.ExecuteReader())
                while (r.Read())
                    names.Add(r.GetString(1));
            return names;
        }

        static void Run(SqliteConnection con, string sql, params object[] values)
        {
            using (var cmd = Command(con, sql, values))
                cmd.ExecuteNonQuery();
        }

        static object Scalar(SqliteConnection con, string sql, params object[] values)
        {
            using (var cmd = Command(con, sql, values))
                return cmd.ExecuteScalar();
        }

        static SqliteCommand Command(SqliteConnection con, string sql, object[] values)
        {
            var cmd = new SqliteCommand(sql, con);
            for (int i = 0; i < values.Length; i++)
                cmd.Parameters.AddWithValue("@p" + i, values[i]);
            return cmd;
        }
    }
}

namespace Microsoft.Synchronization.Data
{
    public class DbSyncTableDescription
    {
    }

    public class DbSyncScopeDescription
    {
        public DbSyncScopeDescription(string scopeName) { ScopeName = scopeName; Tables = new Collection<DbSyncTableDescription>(); }
        public string ScopeName { get; set; }
        public Collection<DbSyncTableDescription> Tables { get; private set; }
    }

    public enum DbConflictType { ErrorsOccurred, LocalUpdateRemoteUpdate, LocalUpdateRemoteDelete, LocalDeleteRemoteUpdate, LocalInsertRemoteInsert, LocalDeleteRemoteDelete, LocalCleanedupDeleteRemoteUpdate }

    public class DbSyncConflict
    {
        public DbConflictType Type { get; set; }
    }

    public class DbApplyChangeFailedEventArgs : EventArgs
    {
        public DbSyncConflict Conflict { get; private set; }
        public Exception Error { get; private set; }
    }

    public abstract class RelationalSyncProvider : SyncProvider
    {
        /// <summary>Raised when a row cannot be applied; here such a row makes Synchronize throw instead, so it is never raised.</summary>
        public event EventHandler<DbApplyChangeFailedEventArgs> ApplyChangeFailed;
    }

    /// <summary>The scopes provisioned in each store, by the store's connection string.</summary>
    internal static class ScopeStore
    {
        static readonly Dictionary<string, Dictionary<string, DbSyncScopeDescription>> stores = new Dictionary<string, Dictionary<string, DbSyncScopeDescription>>(StringComparer.OrdinalIgnoreCase);

        static Dictionary<string, DbSyncScopeDescription> Of(string store)
        {
            Dictionary<string, DbSyncScopeDescription> scopes;
            if (!stores.TryGetValue(store ?? "", out scopes))
                stores[store ?? ""] = scopes = new Dictionary<string, DbSyncScopeDescription>(StringComparer.OrdinalIgnoreCase);
            return scopes;
        }

        internal static bool Exists(string store, string scope) { lock (stores) return Of(store).ContainsKey(scope); }

        internal static DbSyncScopeDescription Get(string store, string scope)
        {
            lock (stores)
            {
                DbSyncScopeDescription d;
                if (!Of(store).TryGetValue(scope, out d))
                    throw new InvalidOperationException("The scope '" + scope + "' does not exist.");
                return d;
            }
        }

        internal static void Apply(string store, DbSyncScopeDescription scope)
        {
            lock (stores)
            {
                if (Of(store).ContainsKey(scope.ScopeName))
                    throw new InvalidOperationException("The scope '" + scope.ScopeName + "' already exists.");
                Of(store)[scope.ScopeName] = scope;
            }
        }

        internal static void Clear(string store) { lock (stores) Of(store).Clear(); }
    }
}

namespace Microsoft.Synchronization.Data.SqlServer
{
    public class SqlSyncProvider : RelationalSyncProvider
    {
        public SqlSyncProvider(string scopeName, SqlConnection connection) { }
    }

    public static class SqlSyncDescriptionBuilder
    {
        public static DbSyncScopeDescription GetDescriptionForScope(string scopeName, SqlConnection connection)
        {
            return ScopeStore.Get(connection.ConnectionString, scopeName);
        }

        public static DbSyncTableDescription GetDescriptionForTable(string tableName, SqlConnection connection)
        {
            return new DbSyncTableDescription();
        }
    }

    public class SqlSyncScopeProvisioning
    {
        readonly SqlConnection connection;
        readonly DbSyncScopeDescription scope;

        public SqlSyncScopeProvisioning(SqlConnection connection, DbSyncScopeDescription scopeDescription) { this.connection = connection; scope = scopeDescription; }

        public int CommandTimeout { get; set; }

        public bool ScopeExists(string scopeName) { return ScopeStore.Exists(connection.ConnectionString, scopeName); }

        public void Apply() { ScopeStore.Apply(connection.ConnectionString, scope); }
    }

    public class SqlSyncScopeDeprovisioning
    {
        readonly SqlConnection connection;
        public SqlSyncScopeDeprovisioning(SqlConnection connection) { this.connection = connection; }
        public void DeprovisionStore() { ScopeStore.Clear(connection.ConnectionString); }
    }
}

namespace Microsoft.Synchronization.Data.SqlServerCe
{
    public class SqlCeSyncProvider : RelationalSyncProvider
    {
        internal readonly string ScopeName;
        internal readonly SqlCeConnection Connection;

        public SqlCeSyncProvider(string scopeName, SqlCeConnection connection) { ScopeName = scopeName; Connection = connection; }
    }

    public class SqlCeSyncScopeProvisioning
    {
        readonly SqlCeConnection connection;
        readonly DbSyncScopeDescription scope;

        public SqlCeSyncScopeProvisioning(SqlCeConnection connection, DbSyncScopeDescription scopeDescription) { this.connection = connection; scope = scopeDescription; }

        public bool ScopeExists(string scopeName) { return ScopeStore.Exists(connection.ConnectionString, scopeName); }

        public void Apply() { ScopeStore.Apply(connection.ConnectionString, scope); }
    }

    public class SqlCeSyncScopeDeprovisioning
    {
        readonly SqlCeConnection connection;
        public SqlCeSyncScopeDeprovisioning(SqlCeConnection connection) { this.connection = connection; }
        public void DeprovisionStore() { ScopeStore.Clear(connection.ConnectionString); }
    }
}
