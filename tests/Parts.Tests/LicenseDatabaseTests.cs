/*
 * Writes a license row through the library, reads it back by app, key and device, and then alters
 * the row directly with SQL to check that readLicense returns null and sets the error; the row is
 * deleted in finally even when an assertion fails.
 */
using System;
using System.Data.SqlClient;
using GarvaNix;
using Xunit;

public class LicenseDatabaseTests
{
    [Fact]
    public void WriteLicense_ThenReadLicense_GivesTheRowWithItsCheckedId()
    {
        // T plus the tick count without its first six digits gives a key that differs from run to
        // run, so rows left by earlier runs don't collide with this one.
        string lic = "T" + DateTime.Now.Ticks.ToString().Substring(6);
        Exception error = null;
        try
        {
            var written = LicenseDatabase.writeLicense(Database.Connection, "PartsTests", "Teste", lic, "SN-1", "DEVICE-1", ref error);
            Assert.Null(error);
            var read = LicenseDatabase.readLicense(Database.Connection, "PartsTests", lic, "DEVICE-1", ref error);

            Assert.Null(error);
            Assert.Equal(written["UId"], read["UId"]);
            Assert.Equal("Teste", read["Usr"]);
            Assert.Equal("SN-1", read["SNr"]);
            // A row changed outside the library no longer matches its id and is refused.
            Execute("UPDATE Lic SET Usr = 'Outro' WHERE App = 'PartsTests' AND Lic = @Lic", lic);
            Assert.Null(LicenseDatabase.readLicense(Database.Connection, "PartsTests", lic, "DEVICE-1", ref error));
            Assert.NotNull(error);
        }
        finally
        {
            Execute("DELETE FROM Lic WHERE App = 'PartsTests' AND Lic = @Lic", lic);
        }
    }

    private static void Execute(string sql, string lic)
    {
        using (var cn = new SqlConnection(Database.Connection))
        {
            cn.Open();
            var cmd = new SqlCommand(sql, cn);
            cmd.Parameters.AddWithValue("@Lic", lic);
            cmd.ExecuteNonQuery();
        }
    }
}
