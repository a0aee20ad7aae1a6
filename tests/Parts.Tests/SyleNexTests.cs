/*
 * Runs SyleNex in ServerDatabase mode against a temp server folder and the main database: Create
 * files a tiny PDF under a document path, after which HasSavedCopy finds it by code and
 * GetDocument returns the stored id and bytes; SetSigned then records a hash and signature that
 * GetDocument reads back.
 */
using System;
using System.Globalization;
using System.IO;
using SyleNex;
using Xunit;

public class SyleNexTests
{
    [Fact]
    public void Create_OfALoneOriginal_IsSavedOnTheServerAndFoundByItsCodeInTheDatabase()
    {
        CultureInfo.CurrentCulture = new CultureInfo("pt-PT");
        string server = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
        string temp = Path.Combine(server, "tmp.pdf");
        File.WriteAllText(temp, "%PDF-1.4");
        var manager = new SyleNex.SyleNex(new DocumentManagerConfig { Mode = PrintMode.ServerDatabase, AppName = "Brirobex", Username = "admin", ServerPath = server, Database = Database.Connection });
        string docPath = "01.001 - Fatura\\2026\\12";
        // DocHeader's key is made of the id, so each run files a new document.
        long docId = DateTime.Now.Ticks / 10000 % 10000000000;
        string docCode = "FT T/" + docId;

        // HasSavedCopy gives 0 before Create and 1 after it.
        Assert.Equal(0, manager.HasSavedCopy(docCode, "N", docPath));
        string created = manager.Create(new[] { temp }, docPath, "T", 1, docId, docCode, DateTime.Now, "admin");

        Assert.False(string.IsNullOrEmpty(created), manager.ErrorMessage);
        Assert.Equal(1, manager.HasSavedCopy(docCode, "N", docPath));
        DocumentEntity found = manager.GetDocument(docCode);
        Assert.Equal(docId, found.DocId);
        // The body stored in the database must equal the bytes of the file whose path Create
        // returned.
        Assert.Equal(File.ReadAllBytes(created), found.Body.DocData);
    }

    [Fact]
    public void SetSigned_KeepsTheHashAndTheSignature()
    {
        string server = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
        string temp = Path.Combine(server, "tmp.pdf");
        File.WriteAllText(temp, "%PDF-1.4");
        var manager = new SyleNex.SyleNex(new DocumentManagerConfig { Mode = PrintMode.ServerDatabase, AppName = "Brirobex", Username = "admin", ServerPath = server, Database = Database.Connection });
        // The +1 keeps this id apart from the one the other test takes if both run within the same
        // millisecond.
        long docId = DateTime.Now.Ticks / 10000 % 10000000000 + 1;
        string docCode = "FT S/" + docId;
        Assert.False(string.IsNullOrEmpty(manager.Create(new[] { temp }, "01.001 - Fatura\\2026\\12", "T", 1, docId, docCode, DateTime.Now, "admin")), manager.ErrorMessage);

        Assert.True(manager.SetSigned(docCode, "admin", "ab12", "MIIB"), manager.ErrorMessage);

        DocumentEntity found = manager.GetDocument(docCode);
        Assert.True(found.IsSigned);
        Assert.Equal("ab12", found.Hash);
        Assert.Equal("MIIB", found.Signature);
    }
}
