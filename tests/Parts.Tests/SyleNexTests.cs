using System;
using System.IO;
using SyleNex;
using Xunit;

public class SyleNexTests
{
    [Fact]
    public void Create_OnTheServerFolder_IsThenFoundAsASavedCopy()
    {
        string server = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
        string temp = Path.Combine(server, "tmp.pdf");
        File.WriteAllText(temp, "%PDF-1.4");
        var manager = new SyleNex.SyleNex(new DocumentManagerConfig { Mode = PrintMode.Server, AppName = "Brirobex", Username = "admin", ServerPath = server });
        string docPath = "01.001 - Fatura\\2026\\12";

        Assert.Equal(0, manager.HasSavedCopy("FT A/1", "N", docPath));
        string created = manager.Create(new[] { temp }, docPath, "A", 1, 1, "FT A/1", DateTime.Now, "admin");

        Assert.False(string.IsNullOrEmpty(created), manager.ErrorMessage);
        Assert.Equal(1, manager.HasSavedCopy("FT A/1", "N", docPath));
    }
}
