/*
 * Implements the Google auth library's IDataStore on a SQL Server table named Token, with one row
 * per key and the value serialized to JSON in the Json column. Each method runs on its own
 * Task.Factory task, opens a fresh connection from the constructor's connection string and closes
 * it before finishing. Failures are caught inside the task: a read then yields default(T), and a
 * write or delete finishes without reporting anything to the caller.
 */
using Google.Apis.Util.Store;
using System.Threading.Tasks;
using System.Data.SqlClient;
using Newtonsoft.Json;
using System.Data;

namespace SyleNex
{
    public class GoogleDbDataStore : IDataStore
    {
        private string connectionString;

        public GoogleDbDataStore(string connectionString)
        {
            this.connectionString = connectionString;
        }

        public Task ClearAsync()
        {
            // Removes every row in Token, not only entries written for one flow or user.
            return ExecuteNonQueryAsync("DELETE FROM Token");
        }

        public Task DeleteAsync<T>(string key)
        {
            // The type parameter T is not used; the row is removed by key alone.
            return ExecuteNonQueryAsync(@"DELETE FROM Token WHERE Id = @id", "@id", key);
        }

        public Task<T> GetAsync<T>(string key)
        {
            return Task.Factory.StartNew<T>(() =>
            {
                SqlConnection conn = new SqlConnection(connectionString);

                try
                {
                    conn.Open();

                    SqlCommand cmd = new SqlCommand(@"SELECT Json FROM Token WHERE Id = @id", conn);
                    cmd.Parameters.AddWithValue("@id", key);

                    SqlDataReader dr = cmd.ExecuteReader();

                    // A key with no row returns default(T), the same result as an error in the
                    // catch below, so callers cannot tell the two apart.
                    if (dr.Read())
                    {
                        string json = dr["Json"].ToString();

                        dr.Close();
                        conn.Close();

                        return JsonConvert.DeserializeObject<T>(json);
                    }
                    else
                    {
                        dr.Close();
                        conn.Close();

                        return default(T);
                    }
                }
                catch
                {
                    if (conn.State == ConnectionState.Open) { conn.Close(); }

                    return default(T);
                }
            });
        }

        public Task StoreAsync<T>(string key, T value)
        {
            return Task.Factory.StartNew(() =>
            {
                string json = JsonConvert.SerializeObject(value);
                SqlConnection conn = new SqlConnection(connectionString);

                try
                {
                    conn.Open();

                    // A single statement updates the row when the key exists and inserts it
                    // otherwise, so storing the same key twice leaves one row holding the newer
                    // JSON.
                    SqlCommand cmd = new SqlCommand(@"IF EXISTS (SELECT 1 FROM Token WHERE Id = @id) UPDATE Token SET Json = @json WHERE Id = @id ELSE INSERT INTO Token (Id, Json) VALUES (@id, @json)", conn);
                    cmd.Parameters.AddWithValue("@id", key);
                    cmd.Parameters.AddWithValue("@json", json);

                    cmd.ExecuteNonQuery();
                    conn.Close();
                }
                catch
                {
                    if (conn.State == ConnectionState.Open) { conn.Close(); }
                }
            });
        }

        /// <summary>
        /// Runs one statement with at most one parameter; when paramName is null no parameter is
        /// added, which is how ClearAsync calls it.
        /// </summary>
        private Task ExecuteNonQueryAsync(string sql, string paramName = null, object paramValue = null)
        {
            return Task.Factory.StartNew(() =>
            {
                SqlConnection conn = new SqlConnection(connectionString);

                try
                {
                    conn.Open();

                    SqlCommand cmd = new SqlCommand(sql, conn);

                    if (paramName != null)
                    {
                        cmd.Parameters.AddWithValue(paramName, paramValue);
                    }

                    cmd.ExecuteNonQuery();
                    conn.Close();
                }
                catch
                {
                    if (conn.State == ConnectionState.Open) { conn.Close(); }
                }
            });
        }
    }
}
