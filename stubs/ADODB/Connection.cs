// Stand-in for the Jet engine/ADO, not the real thing: ADODB.Connection on an SQLite file.
// The connection string's Data Source is opened with Mono.Data.Sqlite; the password is not checked.
using System;
using System.Collections.Generic;
using System.Data.Common;
using System.IO;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;

namespace ADODB
{
    [ComVisible(true), ProgId("ADODB.Connection")]
    public class Connection
    {
        private DbConnection db;

        public void Open(string ConnectionString)
        {
            string file = null;
            foreach (string part in ConnectionString.Split(';'))
            {
                int eq = part.IndexOf('=');
                if (eq > 0 && part.Substring(0, eq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase))
                    file = part.Substring(eq + 1).Trim();
            }
            if (file == null)
                throw new ArgumentException("The connection string names no Data Source.");
            // The callers write Windows paths; SQLite opens the path itself, past MONO_IOMAP.
            if (Path.DirectorySeparatorChar == '/')
                file = file.Replace('\\', '/');
            // Jet does not make a missing database; SQLite would make an empty one.
            if (!File.Exists(file))
                throw new FileNotFoundException("Could not find file '" + file + "'.", file);
            db = DbProviderFactories.GetFactory("Mono.Data.Sqlite").CreateConnection();
            db.ConnectionString = "Data Source=" + file;
            db.Open();
        }

        public Recordset Execute(string CommandText)
        {
            return Run(CommandText, null);
        }

        public void Close()
        {
            db.Close();
            db = null;
        }

        internal Recordset Run(string sql, object[] values)
        {
            using (DbCommand cmd = db.CreateCommand())
            {
                cmd.CommandText = QuoteViewColumns(sql);
                if (values != null)
                {
                    foreach (object value in values)
                    {
                        DbParameter p = cmd.CreateParameter();
                        p.Value = value ?? DBNull.Value;
                        cmd.Parameters.Add(p);
                    }
                }
                using (DbDataReader reader = cmd.ExecuteReader())
                    return new Recordset(reader);
            }
        }

        // Jet reads a qualified name whose table is not in the statement as the column of that
        // name in the saved query: vDeviceCamera names the columns that its tables share
        // "camerainfo.nvrcam" and so on. SQLite needs such a name quoted. Literals stay as they are.
        private static string QuoteViewColumns(string sql)
        {
            string[] parts = Regex.Split(sql, @"('(?:[^']|'')*'|""[^""]*""|\[[^\]]*\])");
            var tables = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            for (int i = 0; i < parts.Length; i += 2)
            {
                foreach (Match m in Regex.Matches(parts[i], @"\b(?:from|join|update|into)\s+(\w+)(?:\s+(?:as\s+)?(\w+))?(?:\s*,\s*(\w+)(?:\s+(?:as\s+)?(\w+))?)*", RegexOptions.IgnoreCase))
                    for (int g = 1; g <= 4; g++)
                        foreach (Capture c in m.Groups[g].Captures)
                            tables.Add(c.Value);
            }
            for (int i = 0; i < parts.Length; i += 2)
            {
                parts[i] = Regex.Replace(parts[i], @"(?<![\w.])([A-Za-z_]\w*)\.([A-Za-z_]\w*)\b",
                    m => tables.Contains(m.Groups[1].Value) ? m.Value : "\"" + m.Value + "\"");
            }
            return string.Concat(parts);
        }
    }
}
