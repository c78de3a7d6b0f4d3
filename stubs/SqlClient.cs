/*
 * Stand-in for SQL Server, which can't be had here: SqlConnection, SqlCommand and SqlDataAdapter
 * with only the members that Customer.cs calls, compiled into FillingDataTables.dll in place of
 * System.Data.SqlClient's. The catalog that the connection string names (Initial Catalog) is an
 * SQLite database in memory, created from the script <catalog>.sql in the folder that the
 * environment variable SQL_DATA_DIR names; the given SQL goes to it unchanged through
 * Mono.Data.Sqlite. An unknown catalog makes Fill throw, as a server does.
 */
using System.Data.Common;
using System.IO;
using Mono.Data.Sqlite;

namespace System.Data.SqlClient
{
    public class SqlConnection : IDisposable
    {
        private string catalog;
        private SqliteConnection database;

        public SqlConnection(string connectionString)
        {
            DbConnectionStringBuilder builder = new DbConnectionStringBuilder();
            builder.ConnectionString = connectionString;
            catalog = (string) builder["Initial Catalog"];
        }

        // The database is created on the first Fill and lives until Dispose, since an SQLite
        // database in memory is gone once its connection closes.
        internal SqliteConnection Open()
        {
            if (database == null)
            {
                string script = File.ReadAllText(Path.Combine(
                    Environment.GetEnvironmentVariable("SQL_DATA_DIR"), catalog + ".sql"));
                database = new SqliteConnection("Data Source=:memory:");
                database.Open();
                using (SqliteCommand create = new SqliteCommand(script, database))
                    create.ExecuteNonQuery();
            }
            return database;
        }

        public void Dispose()
        {
            if (database != null)
                database.Dispose();
        }
    }

    public class SqlCommand : IDisposable
    {
        internal string commandText;

        public SqlCommand(string commandText) { this.commandText = commandText; }

        public CommandType CommandType { get; set; }

        public SqlConnection Connection { get; set; }

        public void Dispose() { }
    }

    public class SqlDataAdapter : IDisposable
    {
        public SqlCommand SelectCommand { get; set; }

        public int Fill(DataSet dataSet, string srcTable)
        {
            using (SqliteDataAdapter adapter = new SqliteDataAdapter(
                SelectCommand.commandText, SelectCommand.Connection.Open()))
                return adapter.Fill(dataSet, srcTable);
        }

        public void Dispose() { }
    }
}
