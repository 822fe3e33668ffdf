using System;
using System.Configuration;
using System.Data;
using System.Data.Common;

namespace CaldaTro.Services
{
    /// <summary>
    /// Reads the program's Access databases from C#. The connection comes from the provider that
    /// the program's configuration registers under "System.Data.OleDb" (the OleDb stand-in), and
    /// only the System.Data.Common base classes are used, with Jet's positional ? parameters.
    /// </summary>
    internal static class DatabaseReader
    {
        public const string ProviderName = "System.Data.OleDb";

        /// <summary>
        /// The factory that the program's configuration names for ProviderName. The entry is
        /// taken from the system.data section itself: Mono's DbProviderFactories.GetFactory(name)
        /// keeps its own OleDb factory (which throws) even where the configuration replaces it.
        /// </summary>
        public static DbProviderFactory Factory()
        {
            var section = ConfigurationManager.GetSection("system.data") as DataSet;
            DataTable providers = section?.Tables["DbProviderFactories"];
            if (providers != null)
            {
                foreach (DataRow row in providers.Rows)
                {
                    if (string.Equals(row["InvariantName"] as string, ProviderName, StringComparison.OrdinalIgnoreCase))
                    {
                        return DbProviderFactories.GetFactory(row);
                    }
                }
            }
            return DbProviderFactories.GetFactory(ProviderName);
        }

        /// <summary>
        /// Opens the database; a failed open reaches the caller.
        /// </summary>
        public static DbConnection Open(string connectionString)
        {
            DbConnection conn = Factory().CreateConnection();
            conn.ConnectionString = connectionString;
            conn.Open();
            return conn;
        }

        /// <summary>
        /// Runs the query with the values bound to its ? marks in order and returns the rows in a
        /// table whose columns hold the values as the provider gives them (null as DBNull).
        /// </summary>
        public static DataTable Query(DbConnection conn, string sql, params object[] values)
        {
            var table = new DataTable();
            using (DbCommand cmd = conn.CreateCommand())
            {
                cmd.CommandText = sql;
                foreach (object value in values)
                {
                    // Unnamed: the provider binds it to the next ? mark.
                    DbParameter p = cmd.CreateParameter();
                    p.Value = value;
                    cmd.Parameters.Add(p);
                }
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    for (int i = 0; i < reader.FieldCount; i++)
                    {
                        table.Columns.Add(reader.GetName(i), typeof(object));
                    }
                    var rowValues = new object[reader.FieldCount];
                    while (reader.Read())
                    {
                        reader.GetValues(rowValues);
                        table.Rows.Add(rowValues);
                    }
                }
            }
            return table;
        }
    }
}
