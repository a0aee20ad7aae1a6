using System;
using System.IO;
using Google.Apis.Auth.OAuth2.Responses;
using SyleNex;
using Xunit;

// SyleNex in its cloud modes. The Token table is in the database that the start script prepares; Google's
// sign-in and Drive hosts reach this machine's stand-in (stubs/GoogleDrive), which scripts/services.sh starts
// with the client id, secret and refresh token used here.
public class SyleNexCloudTests
{
    

    static DocumentManagerConfig Config(PrintMode mode, string server) => new DocumentManagerConfig
    {
        Mode = mode, AppName = "Brirobex", Username = "admin", ServerPath = server, Database = Database.Connection,
        Cloud = "brirobex@google.com", CloudClientId = "brirobex.apps.googleusercontent.com", CloudClientSecret = "brirobex-drive-secret",
    };

    [Fact]
    public void Create_InServerCloudMode_UploadsTheCopyThatCloudModeThenFinds()
    {
        // A stored sign-in whose access token has expired, as an earlier session leaves it.
        new GoogleDbDataStore(Database.Connection).StoreAsync("google", new TokenResponse
        {
            AccessToken = "expired", TokenType = "Bearer", ExpiresInSeconds = 3600,
            RefreshToken = "1//brirobex-refresh", IssuedUtc = DateTime.UtcNow.AddHours(-2),
        }).Wait();
        string server = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
        string temp = Path.Combine(server, "tmp.pdf");
        File.WriteAllText(temp, "%PDF-1.4");
        // Drive keeps its files for the stand-in's lifetime, so each run files a new document.
        string docCode = "FT A/" + DateTime.Now.ToString("HHmmssff");
        string docPath = "01.001 - Fatura\\2026\\12";
        var manager = new SyleNex.SyleNex(Config(PrintMode.ServerCloud, server));

        Assert.Equal(1, manager.CheckCloudAuthenticationState());
        string created = manager.Create(new[] { temp }, docPath, "A", 1, 1, docCode, DateTime.Now, "admin");
        Assert.False(string.IsNullOrEmpty(created), manager.ErrorMessage);

        // A new instance finds it with the token the first one refreshed and stored.
        var cloud = new SyleNex.SyleNex(Config(PrintMode.Cloud, server));
        Assert.Equal(1, cloud.HasSavedCopy(docCode, "N", docPath));
        // Another year's folder, which Drive doesn't hold, has no copy of it.
        Assert.Equal(0, cloud.HasSavedCopy(docCode, "N", "01.001 - Fatura\\2025\\12"));
    }
}
