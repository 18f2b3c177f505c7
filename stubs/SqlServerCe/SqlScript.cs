// Stand-in helper for System.Data.SqlServerCe and the live server (SqlHelper): splits a SQL script
// into single statements (SQL Server Compact runs one statement per command).
using System;
using System.Collections.Generic;
using System.Text;
using Mono.Data.Sqlite;

namespace System.Data.SqlServerCe
{
    internal static class SqlScript
    {
        /// <summary>Statements end at ';' outside string literals; "--" starts a comment to the line end.</summary>
        internal static List<string> Split(string script)
        {
            var list = new List<string>();
            var sb = new StringBuilder();
            bool inString = false;
            for (int i = 0; i < script.Length; i++)
            {
                char ch = script[i];
                if (!inString && ch == '-' && i + 1 < script.Length && script[i + 1] == '-')
                {
                    while (i < script.Length && script[i] != '\n') i++;
                    sb.Append('\n');
                    continue;
                }
                if (ch == '\'') inString = !inString;
                if (!inString && ch == ';')
                {
                    if (sb.ToString().Trim().Length > 0) list.Add(sb.ToString().Trim());
                    sb.Clear();
                    continue;
                }
                sb.Append(ch);
            }
            if (sb.ToString().Trim().Length > 0) list.Add(sb.ToString().Trim());
            return list;
        }

        internal static void Run(SqliteConnection con, string script)
        {
            using (var tx = con.BeginTransaction())
            {
                foreach (string statement in Split(script))
                    using (var cmd = new SqliteCommand(TSqlRewriter.Rewrite(statement), con, tx))
                        cmd.ExecuteNonQuery();
                tx.Commit();
            }
        }
    }
}
