/*
 * Stores and reads per-application licenses in a SQL Server table named Lic, using parameterized
 * ADO.NET commands on a connection opened for each call. writeLicense runs two count checks,
 * inserts a row whose UId column holds an MD5 hex digest of the other fields, and then calls
 * readLicense to read the row back. readLicense repeats the device check, loads the matching row
 * into a string dictionary, rejects any blank field and recomputes the digest to compare with the
 * stored UId. Failures are not thrown: each one sets the ref exception parameter and returns null.
 */
namespace GarvaNix
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Data;
    using System.Data.SqlClient;
    using System.Security.Cryptography;
    using System.Text;
    using System.Windows.Forms;

    /// <summary>
    /// Holds no fields and has only static members, so each call works only from its arguments and
    /// the database.
    /// </summary>
    public class LicenseDatabase
    {
        ///<summary>
        /// Read one license from database.
        ///</summary>
        ///<returns>Dictionary</returns>
        ///<param name="connectionString">Database connection string to use.</param>
        ///<param name="app">Column App from DB query.</param>
        ///<param name="lic">Column Lic from DB query.</param>
        ///<param name="dev">Column Dev from DB query.</param>
        ///<param name="exception">Record possible exception.</param>
        public static Dictionary<string, string> readLicense(string connectionString, string app, string lic, string dev, ref Exception exception)
        {
            // Cleared first so a caller can tell a missing license (null result, null exception)
            // from a failure (null result, exception set).
            exception = null;
            SqlConnection cn = new SqlConnection(connectionString);
            try
            {
                cn.Open();
            }
            catch
            {
                // The exception raised by Open is dropped, so only this fixed message reaches the
                // caller.
                exception = new Exception("Cannot open database!");
                return null;
            }
            // Verify license exists, check for duplications...
            SqlCommand mySqlCommand = new SqlCommand("SELECT COUNT(*) FROM Lic WHERE App = @App AND Lic = @Lic", cn);
            mySqlCommand.Parameters.Add("@App", SqlDbType.VarChar, 32);
            mySqlCommand.Parameters.Add("@Lic", SqlDbType.VarChar, 16);
            mySqlCommand.Parameters["@App"].Value = app;
            mySqlCommand.Parameters["@Lic"].Value = lic;
            int nRows = 0;
            try
            {
                // COUNT(*) comes back from SQL Server as an int, so the cast holds; any query
                // error is handled by the catch instead.
                nRows = (int)mySqlCommand.ExecuteScalar();
            }
            catch
            {
                exception = new Exception("Error executing query (count)!");
                return null;
            }
            // Two or more rows for the same App and Lic pair are reported as an error rather than
            // picking one of them.
            if (nRows > 1)
            {
                exception = new Exception("Duplicated License detected!");
                return null;
            }
            else if (nRows == 0)
            {
                // License not exists - not an error.
                return null;
            }
            // Search for duplicated hardware - device and license already exists with a different code
            mySqlCommand = new SqlCommand("SELECT COUNT(*) FROM Lic WHERE App = @App AND Dev = @Dev AND Lic <> @Lic", cn);
            // Rejects a device that already holds a different license for the same App. Example: a
            // row with Dev X and Lic A exists, and this lookup is for Lic B on Dev X, so the count
            // is 1 and an error is returned. Lic <> @Lic keeps the license being read from
            // counting against itself. @Dev is typed Char(40) here, so the value is padded to 40
            // characters for the comparison.
            mySqlCommand.Parameters.Add("@App", SqlDbType.VarChar, 32);
            mySqlCommand.Parameters.Add("@Dev", SqlDbType.Char, 40);
            mySqlCommand.Parameters.Add("@Lic", SqlDbType.VarChar, 16);
            mySqlCommand.Parameters["@App"].Value = app;
            mySqlCommand.Parameters["@Dev"].Value = dev;
            mySqlCommand.Parameters["@Lic"].Value = lic;
            nRows = 0;
            try
            {
                nRows = (int)mySqlCommand.ExecuteScalar();
            }
            catch (Exception ex)
            {
                exception = new Exception("Error executing query (count) - " + ex.Message + "!");
                return null;
            }
            if (nRows > 0)
            {
                exception = new Exception("License already exists for this device!");
                return null;
            }

            // Search for a specific row.
            mySqlCommand = new SqlCommand("SELECT TOP(1) * FROM Lic WHERE App = @App AND Lic = @Lic", cn);
            // The first count found exactly one row, so TOP(1) returns that single row.
            mySqlCommand.Parameters.Add("@App", SqlDbType.VarChar, 32);
            mySqlCommand.Parameters.Add("@Lic", SqlDbType.VarChar, 16);
            mySqlCommand.Parameters["@App"].Value = app;
            mySqlCommand.Parameters["@Lic"].Value = lic;
            SqlDataReader reader = null;
            try
            {
                reader = mySqlCommand.ExecuteReader();
            }
            catch
            {
                exception = new Exception("Error executing query (row)!");
                return null;
            }
            // The count above saw one row, so this only triggers if that row is gone by the time
            // this query runs.
            if (!reader.HasRows)
            {
                // License not exists - not an error.
                return null;
            }
            // Every key is seeded with null so that each lookup below finds its key.
            var myDic = new Dictionary<string, string>();
            myDic.Add("Id", null);
            myDic.Add("App", null);
            myDic.Add("Usr", null);
            myDic.Add("Lic", null);
            myDic.Add("SNr", null);
            myDic.Add("Dev", null);
            myDic.Add("UId", null);
            myDic.Add("CIn", null);
            try
            {
                while (reader.Read())
                {
                    // Columns are read by position: ordinal 0 as a 16-bit integer, 1 to 6 as
                    // strings and 7 as a date. The table's column order and types must match this.
                    // A type mismatch or a database NULL throws, and the catch turns that into the
                    // returned error.
                    myDic["Id"] = reader.GetInt16(0).ToString().Trim();
                    myDic["App"] = reader.GetString(1).Trim();
                    myDic["Usr"] = reader.GetString(2).Trim();
                    myDic["Lic"] = reader.GetString(3).Trim();
                    myDic["SNr"] = reader.GetString(4).Trim();
                    myDic["Dev"] = reader.GetString(5).Trim();
                    myDic["UId"] = reader.GetString(6).Trim();
                    // CIn is stored as the DateTime's ToString text, so its format follows the
                    // current culture.
                    myDic["CIn"] = reader.GetDateTime(7).ToString().Trim();
                }
            }
            catch (Exception ex)
            {
                exception = new Exception("Error reading row - " + ex.Message + "!");
                return null;
            }
            // Check for missing values
            if (myDic["Id"].Trim().Length == 0)
            {
                exception = new Exception("Missing Database Id!");
                return null;
            }
            if (myDic["App"].Trim().Length == 0)
            {
                exception = new Exception("Missing Database App!");
                return null;
            }
            if (myDic["Usr"].Trim().Length == 0)
            {
                exception = new Exception("Missing Database Usr!");
                return null;
            }
            if (myDic["Lic"].Trim().Length == 0)
            {
                exception = new Exception("Missing Database Lic!");
                return null;
            }
            if (myDic["SNr"].Trim().Length == 0)
            {
                exception = new Exception("Missing Database SNr!");
                return null;
            }
            if (myDic["Dev"].Trim().Length == 0)
            {
                exception = new Exception("Missing Database Dev!");
                return null;
            }
            if (myDic["UId"].Trim().Length == 0)
            {
                exception = new Exception("Missing Database UId!");
                return null;
            }
            if (myDic["CIn"].Trim().Length == 0)
            {
                exception = new Exception("Missing Database CIn!");
                return null;
            }
            // Verify UId is correct.
            if (myDic["UId"] != null)
            {
                // The digest input joins the trimmed App, Usr, Lic and SNr with "|" and appends
                // Dev after "@". This is the same layout writeLicense uses. Example: App "A", Usr
                // "U", Lic "L", SNr "S" and Dev "D" give "A|U|L|S@D". Editing any of these columns
                // after the insert makes the row fail the UId comparison.
                using (MD5 md5Hash = MD5.Create())
                {
                    string input = myDic["App"].Trim() + "|" + myDic["Usr"].Trim() + "|" + myDic["Lic"].Trim() + "|" + myDic["SNr"].Trim() + "@" + myDic["Dev"].Trim();
                    string computedhash = GetMd5Hash(md5Hash, input);
                    // VerifyMd5Hash hashes the same input again and compares it with the value
                    // just computed, so this fails only if the two computations disagree.
                    if (!VerifyMd5Hash(md5Hash, input, computedhash))
                    {
                        exception = new Exception("Error computing valid hash (file)!");
                        return null;
                    }
                    // This comparison is ordinal and case-sensitive, unlike the one in
                    // VerifyMd5Hash. GetMd5Hash produces lowercase hex, so a stored digest in
                    // uppercase would not match.
                    if (myDic["UId"] != computedhash)
                    {
                        exception = new Exception("Error computing hash is different from stored hash!");
                        return null;
                    }
                }
            }
            // The caller gets trimmed column values keyed by column name, with Id and CIn as text.
            return myDic;
        }

        ///<summary>
        /// Add license to database.
        /// Check for duplicated hardware (different lic, same device), duplicated license (same lic).
        /// Check for big errors.
        ///</summary>
        ///<returns>Dictionary</returns>
        ///<param name="connectionString">Database connection string to use.</param>
        ///<param name="app">Column App from DB query.</param>
        ///<param name="usr">Column Usr from DB query.</param>
        ///<param name="lic">Column Lic from DB query.</param>
        ///<param name="sNr">Column SNr from DB query.</param>
        ///<param name="dev">Column Dev from DB query.</param>
        ///<param name="exception">Record possible exception.</param>
        public static Dictionary<string, string> writeLicense(string connectionString, string app, string usr, string lic, string sNr, string dev, ref Exception exception)
        {
            // Uses the same convention as readLicense: null result with null exception means no
            // failure was recorded.
            exception = null;
            SqlConnection cn = new SqlConnection(connectionString);
            try
            {
                cn.Open();
            }
            catch
            {
                exception = new Exception("Cannot open database!");
                return null;
            }
            // Verify license not exists, check for duplications...
            SqlCommand mySqlCommand = new SqlCommand("SELECT COUNT(*) FROM Lic WHERE App = @App AND Lic = @Lic", cn);
            mySqlCommand.Parameters.Add("@App", SqlDbType.VarChar, 32);
            mySqlCommand.Parameters.Add("@Lic", SqlDbType.VarChar, 16);
            mySqlCommand.Parameters["@App"].Value = app;
            mySqlCommand.Parameters["@Lic"].Value = lic;
            int nRows = 0;
            try
            {
                nRows = (int)mySqlCommand.ExecuteScalar();
            }
            catch
            {
                exception = new Exception("Error executing query (count)!");
                return null;
            }
            // Any existing row for this App and Lic blocks the insert.
            if (nRows > 0)
            {
                exception = new Exception("License already exists!");
                return null;
            }
            // Search for duplicated hardware - device and license already exists with a different code
            mySqlCommand = new SqlCommand("SELECT COUNT(*) FROM Lic WHERE App = @App AND Dev = @Dev AND Lic <> @Lic", cn);
            mySqlCommand.Parameters.Add("@App", SqlDbType.VarChar, 32);
            mySqlCommand.Parameters.Add("@Dev", SqlDbType.Char, 40);
            mySqlCommand.Parameters.Add("@Lic", SqlDbType.VarChar, 16);
            mySqlCommand.Parameters["@App"].Value = app;
            mySqlCommand.Parameters["@Dev"].Value = dev;
            mySqlCommand.Parameters["@Lic"].Value = lic;
            nRows = 0;
            try
            {
                nRows = (int)mySqlCommand.ExecuteScalar();
            }
            catch (Exception ex)
            {
                exception = new Exception("Error executing query (count) - " + ex.Message + "!");
                return null;
            }
            if (nRows > 0)
            {
                exception = new Exception("License already exists for this device!");
                return null;
            }
            // Add license to database
            mySqlCommand = new SqlCommand("INSERT INTO Lic (App, Usr, Lic, SNr, Dev, UId, CIn) VALUES (@App, @Usr, @Lic, @SNr, @Dev, @UId, GETDATE())", cn);
            // CIn is filled by the server's GETDATE(), so the timestamp comes from the database
            // clock rather than this machine.
            mySqlCommand.Parameters.Add("@App", SqlDbType.VarChar, 32);
            mySqlCommand.Parameters.Add("@Usr", SqlDbType.VarChar, 96);
            mySqlCommand.Parameters.Add("@Lic", SqlDbType.VarChar, 16);
            mySqlCommand.Parameters.Add("@SNr", SqlDbType.VarChar, 64);
            // Dev is bound as VarChar and trimmed here, while the lookup queries bind it untrimmed
            // as Char(40).
            mySqlCommand.Parameters.Add("@Dev", SqlDbType.VarChar, 40);
            mySqlCommand.Parameters.Add("@UId", SqlDbType.VarChar, 40);
            // Values are trimmed before the insert so the stored columns equal the trimmed strings
            // that the digest below, and the one in readLicense, are built from.
            mySqlCommand.Parameters["@App"].Value = app.Trim();
            mySqlCommand.Parameters["@Usr"].Value = usr.Trim();
            mySqlCommand.Parameters["@Lic"].Value = lic.Trim();
            mySqlCommand.Parameters["@SNr"].Value = sNr.Trim();
            mySqlCommand.Parameters["@Dev"].Value = dev.Trim();
            mySqlCommand.Parameters["@UId"].Value = null;
            using (MD5 md5Hash = MD5.Create())
            {
                // The MD5 hex string is 32 characters long, which fits the VarChar(40) size given
                // to @UId.
                string input = app.Trim() + "|" + usr.Trim() + "|" + lic.Trim() + "|" + sNr.Trim() + "@" + dev.Trim();
                string hash = GetMd5Hash(md5Hash, input);
                if (VerifyMd5Hash(md5Hash, input, hash))
                {
                    mySqlCommand.Parameters["@UId"].Value = hash;
                }
                else
                {
                    exception = new Exception("Error creating valid hash!");
                    return null;
                }
            }
            try
            {
                mySqlCommand.ExecuteNonQuery();
            }
            catch
            {
                exception = new Exception("Error executing query (insert row)!");
                return null;
            }
            // Read license just inserted to validate to client.
            return readLicense(connectionString, app, lic, dev, ref exception);
        }


        /// <summary>
        /// Hashes the UTF-8 bytes of the input. MD5 yields 16 bytes, and each is written as two
        /// lowercase hex digits, giving a 32-character string; for example, byte 0x0A becomes "0a".
        /// </summary>
        private static string GetMd5Hash(MD5 md5Hash, string input)
        {
            // Convert the input string to a byte array and compute the hash.
            byte[] data = md5Hash.ComputeHash(Encoding.UTF8.GetBytes(input));
            // Create a new Stringbuilder to collect the bytes and create a string.
            var sBuilder = new StringBuilder(); 
            // Loop through each byte of the hashed data and format each one as a hexadecimal string.
            for (int i = 0; i < data.Length; i++)
            {
                sBuilder.Append(data[i].ToString("x2"));
            }
            // Return the hexadecimal string.
            return sBuilder.ToString();
        }

        /// <summary>
        /// Recomputes the digest of input and compares it with hash regardless of letter case, so
        /// "0A" and "0a" are treated as equal.
        /// </summary>
        private static bool VerifyMd5Hash(MD5 md5Hash, string input, string hash)
        {
            // Hash the input.
            string hashOfInput = GetMd5Hash(md5Hash, input);
            // Create a StringComparer an compare the hashes.
            StringComparer comparer = StringComparer.OrdinalIgnoreCase;
            // Compare returns 0 only when the two strings are equal under the ignore-case ordinal
            // rules.
            if (0 == comparer.Compare(hashOfInput, hash))
            {
                return true;
            }
            else
            {
                return false;
            }
        }
    }
}
