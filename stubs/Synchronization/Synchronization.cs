// Stand-in for Microsoft Sync Framework 2.1 (Microsoft.Synchronization, .Data, .Data.SqlServer,
// .Data.SqlServerCe) and the sync server. Provisioning remembers the scopes of each store (by its
// connection string) for this process; SyncOrchestrator.Synchronize() moves no rows. The SqlConnection handed in is never opened.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Data.SqlServerCe;
using Microsoft.Synchronization.Data;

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

        /// <summary>There is no sync server: no change is found on either side, so none is moved.</summary>
        public SyncOperationStatistics Synchronize()
        {
            return new SyncOperationStatistics();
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
        /// <summary>Raised when a row cannot be applied; no rows are applied here, so it is never raised.</summary>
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
        public SqlCeSyncProvider(string scopeName, SqlCeConnection connection) { }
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
