using Mono.Data.Sqlite;
using Service.Common;
using Service.Variables;
using System;
using System.Collections.Generic;
using System.Data;

namespace DAO
{
    public class SQLite
    {
        public static SQLite dao = new SQLite();
        // The local store's schema: created on opening when missing.
        private const string SCHEMA = "CREATE TABLE IF NOT EXISTS keypair (key TEXT PRIMARY KEY, value TEXT)";

        private SqliteConnection Open()
        {
            SqliteConnection connection = new SqliteConnection(GlobalSettings.getConnetString());
            connection.Open();
            using (SqliteCommand command = new SqliteCommand(SCHEMA, connection))
            {
                command.ExecuteNonQuery();
            }
            return connection;
        }

        public DataSet SELECT(string table, string where, string[] columns)
        {
            try
            {
                using (SqliteConnection connection = Open())
                using (SqliteDataAdapter adapter = new SqliteDataAdapter(
                    "SELECT " + string.Join(", ", columns) + " FROM " + table + " WHERE " + where, connection))
                {
                    DataSet ds = new DataSet();
                    adapter.Fill(ds);
                    return ds;
                }
            }
            catch (Exception e)
            {
                Logger.getLogger().Error("select from " + table + " error:" + e.Message);
                return null;
            }
        }

        public bool CheckExsit(string table, string where)
        {
            using (SqliteConnection connection = Open())
            using (SqliteCommand command = new SqliteCommand("SELECT COUNT(*) FROM " + table + " WHERE " + where, connection))
            {
                return Convert.ToInt64(command.ExecuteScalar()) > 0;
            }
        }

        public int INSERTONE(string table, Dictionary<string, string> values)
        {
            List<string> names = new List<string>(values.Keys);
            return Execute("INSERT INTO " + table + " (" + string.Join(", ", names) + ") VALUES (@" + string.Join(", @", names) + ")", values);
        }

        public int UPDATEONE(string table, Dictionary<string, string> values, string where)
        {
            List<string> sets = new List<string>();
            foreach (string name in values.Keys)
            {
                sets.Add(name + " = @" + name);
            }
            return Execute("UPDATE " + table + " SET " + string.Join(", ", sets) + " WHERE " + where, values);
        }

        private int Execute(string sql, Dictionary<string, string> values)
        {
            using (SqliteConnection connection = Open())
            using (SqliteCommand command = new SqliteCommand(sql, connection))
            {
                foreach (KeyValuePair<string, string> pair in values)
                {
                    command.Parameters.AddWithValue("@" + pair.Key, pair.Value);
                }
                return command.ExecuteNonQuery();
            }
        }
    }
}
