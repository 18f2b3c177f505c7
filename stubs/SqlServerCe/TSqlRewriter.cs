// Stand-in helper for System.Data.SqlServerCe and the live SQL Server (SqlHelper): turns the T-SQL
// the program sends into SQLite SQL with the same meaning, as SQL Server Compact / SQL Server
// would read it.
using System;
using System.Text;
using System.Text.RegularExpressions;

namespace System.Data.SqlServerCe
{
    internal static class TSqlRewriter
    {
        static readonly Regex ConvertToday = new Regex(@"CONVERT\s*\(\s*n?varchar\s*\(\s*10\s*\)\s*,\s*GETDATE\s*\(\s*\)\s*,\s*101\s*\)", RegexOptions.IgnoreCase);
        // CONVERT(datetime, x, 101) of an MM/dd/yyyy text: today, a column, a parameter or a literal.
        static readonly Regex ConvertDate = new Regex(@"CONVERT\s*\(\s*datetime\s*,\s*(" + ConvertToday + @"|\[?\w+\]?|@\w+|\u0001\d+\u0002)\s*,\s*101\s*\)", RegexOptions.IgnoreCase);
        static readonly Regex GetDate = new Regex(@"\bGETDATE\s*\(\s*\)", RegexOptions.IgnoreCase);
        static readonly Regex Top = new Regex(@"^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s*(?:\(\s*(\d+)\s*\)|(\d+)\b)\s*", RegexOptions.IgnoreCase);
        static readonly Regex AlterIdentity = new Regex(@"^\s*ALTER\s+TABLE\s+(\[[^\]]+\]|\S+)\s+ALTER\s+COLUMN\s+\S+\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)\s*;?\s*$", RegexOptions.IgnoreCase);
        static readonly Regex IdentityKey = new Regex(@"\b(?:INT|INTEGER|BIGINT)\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)\s*(?:NOT\s+NULL\s+)?PRIMARY\s+KEY", RegexOptions.IgnoreCase);
        static readonly Regex CreateTable = new Regex(@"^\s*CREATE\s+TABLE\b", RegexOptions.IgnoreCase);
        static readonly Regex TextType = new Regex(@"\b(?:NVARCHAR|VARCHAR|NCHAR|CHAR)\s*\(\s*\d+\s*\)|\bNTEXT\b", RegexOptions.IgnoreCase);
        static readonly Regex Numeric = new Regex(@"^\s*[-+]?\d*\.?\d+\s*$");

        /// <summary>
        /// If the statement is SQL CE's identity reseed (ALTER TABLE t ALTER COLUMN c IDENTITY (n, 1)),
        /// returns the table name. SQLite keys already continue after the highest ID.
        /// </summary>
        internal static string ReseedTable(string sql)
        {
            Match m = AlterIdentity.Match(sql);
            return m.Success ? m.Groups[1].Value.Trim('[', ']') : null;
        }

        internal static string Rewrite(string sql)
        {
            // Split into code and string literals, so that only code is rewritten.
            StringBuilder code = new StringBuilder();
            var literals = new System.Collections.Generic.List<string>();
            for (int i = 0; i < sql.Length; i++)
            {
                if (sql[i] == '\'')
                {
                    int j = i + 1;
                    while (j < sql.Length)
                    {
                        if (sql[j] == '\'' && j + 1 < sql.Length && sql[j + 1] == '\'') { j += 2; continue; }
                        if (sql[j] == '\'') break;
                        j++;
                    }
                    string lit = sql.Substring(i, Math.Min(j + 1, sql.Length) - i);
                    code.Append("\u0001" + literals.Count + "\u0002");
                    literals.Add(lit);
                    i = j;
                }
                else code.Append(sql[i]);
            }
            string c = code.ToString();
            // Style 101 read back into a date gives the yyyy-MM-dd text SQLite compares in date order.
            c = ConvertDate.Replace(c, m => ConvertToday.IsMatch(m.Groups[1].Value) ? "date('now','localtime')"
                : string.Format("(substr({0},7,4)||'-'||substr({0},1,2)||'-'||substr({0},4,2))", m.Groups[1].Value));
            // Style 101 is today's local date as MM/dd/yyyy. A bare GETDATE() is the local date and
            // time, in the MM/dd/yyyy text form the date columns hold, so it compares with them.
            c = ConvertToday.Replace(c, "strftime('%m/%d/%Y','now','localtime')");
            c = GetDate.Replace(c, "strftime('%m/%d/%Y %H:%M:%S','now','localtime')");
            c = IdentityKey.Replace(c, "INTEGER PRIMARY KEY AUTOINCREMENT");
            // SQL Server's default collation compares text without regard to case.
            if (CreateTable.IsMatch(c))
                c = TextType.Replace(c, "$0 COLLATE NOCASE");
            // SELECT TOP(n) / TOP n ... becomes SELECT ... LIMIT n.
            Match top = Top.Match(c);
            if (top.Success)
            {
                string n = top.Groups[2].Success ? top.Groups[2].Value : top.Groups[3].Value;
                c = top.Groups[1].Value + c.Substring(top.Length);
                string body = c.TrimEnd();
                bool semi = body.EndsWith(";");
                if (semi) body = body.Substring(0, body.Length - 1);
                c = body + " LIMIT " + n + (semi ? ";" : "");
            }
            // '+' next to a text literal that is not a number is string concatenation in T-SQL.
            c = Regex.Replace(c, @"\+(?=\s*\u0001(\d+)\u0002)|(?<=\u0001(\d+)\u0002\s*)\+", m =>
            {
                int idx = int.Parse(m.Groups[1].Success ? m.Groups[1].Value : m.Groups[2].Value);
                string inner = literals[idx].Length >= 2 ? literals[idx].Substring(1, literals[idx].Length - 2) : "";
                return Numeric.IsMatch(inner) ? "+" : "||";
            });
            // Put the literals back; 'True'/'False' are the bit values 1/0 in SQL Server.
            return Regex.Replace(c, "\u0001(\\d+)\u0002", m =>
            {
                string lit = literals[int.Parse(m.Groups[1].Value)];
                if (string.Equals(lit, "'True'", StringComparison.OrdinalIgnoreCase)) return "1";
                if (string.Equals(lit, "'False'", StringComparison.OrdinalIgnoreCase)) return "0";
                return lit;
            });
        }

        static readonly Regex DeclaredScale = new Regex(@"^\s*(?:NUMERIC|DECIMAL)\s*\(\s*\d+\s*,\s*(\d+)\s*\)", RegexOptions.IgnoreCase);

        /// <summary>
        /// SQL Server hands a NUMERIC(p,s) value back with s decimals (0.00, not 0); SQLite keeps
        /// only the number. Gives the rows from firstRow on the scale their declared column type has.
        /// </summary>
        internal static void ApplyScale(Mono.Data.Sqlite.SqliteCommand cmd, DataTable table, int firstRow)
        {
            bool wasClosed = cmd.Connection.State != ConnectionState.Open;
            if (wasClosed) cmd.Connection.Open();
            try
            {
                using (IDataReader r = cmd.ExecuteReader(CommandBehavior.SchemaOnly))
                    for (int i = 0; i < r.FieldCount; i++)
                    {
                        Match m = DeclaredScale.Match(r.GetDataTypeName(i) ?? "");
                        DataColumn col = table.Columns[r.GetName(i)];
                        if (!m.Success || col == null || col.DataType != typeof(decimal)) continue;
                        decimal zero = new decimal(0, 0, 0, false, byte.Parse(m.Groups[1].Value));
                        for (int k = firstRow; k < table.Rows.Count; k++)
                        {
                            DataRow row = table.Rows[k];
                            if (!(row[col] is decimal)) continue;
                            bool unchanged = row.RowState == DataRowState.Unchanged;
                            row[col] = Math.Round((decimal)row[col], zero.Scale()) + zero;
                            if (unchanged) row.AcceptChanges();
                        }
                    }
            }
            finally { if (wasClosed) cmd.Connection.Close(); }
        }

        static int Scale(this decimal d) { return (decimal.GetBits(d)[3] >> 16) & 0xFF; }

        /// <summary>
        /// The SQLite connection string for a SQL CE / SQL Server one: only the Data Source is kept,
        /// unquoted, with Windows '\' separators turned into '/'. A relative path is taken beside the
        /// exe when besideExe is set (the live server file), else from the current folder as a file
        /// engine does.
        /// </summary>
        internal static string DataSourcePath(string connectionString, bool besideExe)
        {
            foreach (string part in (connectionString ?? "").Split(';'))
            {
                int eq = part.IndexOf('=');
                if (eq < 0) continue;
                string key = part.Substring(0, eq).Trim();
                if (!key.Equals("Data Source", StringComparison.OrdinalIgnoreCase) && !key.Equals("DataSource", StringComparison.OrdinalIgnoreCase))
                    continue;
                string path = part.Substring(eq + 1).Trim().Trim('\'', '"').Replace('\\', '/');
                if (besideExe && !System.IO.Path.IsPathRooted(path))
                    path = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, path);
                return path;
            }
            throw new ArgumentException("The connection string has no Data Source.");
        }
    }
}
