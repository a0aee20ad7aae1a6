/*
 * Tests PDFSigner end to end with material made on the fly: MakePfx builds a self-signed RSA
 * certificate in a password-protected PKCS#12 file, MakePdf writes a one-paragraph PDF, and each
 * test works in a fresh temp folder named by a GUID. Signed output is reopened with PdfReader and
 * its signature verified through AcroFields, including a timestamp token when a TSA is set. Other
 * tests give an unreachable TSA or a wrong password and check that Sign returns false, frees the
 * output file and lets a later call succeed once the TSA list is cleared.
 */
using System;
using System.IO;
using iTextSharp.text;
using iTextSharp.text.pdf;
using Org.BouncyCastle.Asn1.X509;
using Org.BouncyCastle.Crypto.Generators;
using Org.BouncyCastle.Crypto.Operators;
using Org.BouncyCastle.Math;
using Org.BouncyCastle.Pkcs;
using Org.BouncyCastle.Security;
using Org.BouncyCastle.X509;
using RenmeVo;
using Xunit;

public class PDFSignerTests
{
    /// <summary>A self-signed certificate with its RSA key, written as a password-protected .pfx.</summary>
    internal static string MakePfx(string folder, string password)
    {
        // A 2048-bit RSA pair from a fresh SecureRandom; issuer and subject get the same name and
        // the certificate is signed with its own private key, so it is self-signed.
        var keys = new RsaKeyPairGenerator();
        keys.Init(new Org.BouncyCastle.Crypto.KeyGenerationParameters(new SecureRandom(), 2048));
        var pair = keys.GenerateKeyPair();
        var gen = new X509V3CertificateGenerator();
        var name = new X509Name("CN=Brirobex Test");
        gen.SetSerialNumber(BigInteger.One);
        gen.SetIssuerDN(name);
        gen.SetSubjectDN(name);
        // Valid from a day ago to a year ahead, so it is already valid at the moment of signing.
        gen.SetNotBefore(DateTime.UtcNow.AddDays(-1));
        gen.SetNotAfter(DateTime.UtcNow.AddYears(1));
        gen.SetPublicKey(pair.Public);
        var cert = gen.Generate(new Asn1SignatureFactory("SHA256WITHRSA", pair.Private));
        var store = new Pkcs12StoreBuilder().Build();
        // The private key and a one-certificate chain are stored under the alias key; the password
        // given protects the saved file.
        store.SetKeyEntry("key", new AsymmetricKeyEntry(pair.Private), new[] { new X509CertificateEntry(cert) });
        string path = Path.Combine(folder, "test.pfx");
        using (var fs = File.Create(path)) store.Save(fs, password.ToCharArray(), new SecureRandom());
        return path;
    }

    internal static string MakePdf(string folder)
    {
        string path = Path.Combine(folder, "in.pdf");
        using (var fs = File.Create(path))
        {
            var doc = new Document();
            // GetInstance ties a writer to the document and stream; Close writes the PDF out
            // before the using block disposes the stream.
            PdfWriter.GetInstance(doc, fs);
            doc.Open();
            doc.Add(new Paragraph("Recibo 1/2026"));
            doc.Close();
        }
        return path;
    }

    [Fact]
    public void Sign_WritesASignatureThatVerifies()
    {
        string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
        // The same password makes and opens the pfx; Reason is read back from the verified
        // signature below.
        var signer = new PDFSigner(MakePfx(folder, "segredo"), "segredo", "SHA-256") { Reason = "Recibo", Location = "Porto" };
        string output = Path.Combine(folder, "out.pdf");

        Assert.True(signer.Sign(MakePdf(folder), output), signer.ErrorMessage);

        var fields = new PdfReader(output).AcroFields;
        var names = fields.GetSignatureNames();
        Assert.Single(names);
        // The one signature must cover the whole file, so nothing was appended after it.
        Assert.True(fields.SignatureCoversWholeDocument(names[0]));
        var pkcs7 = fields.VerifySignature(names[0]);
        Assert.True(pkcs7.Verify());
        Assert.Equal("Recibo", pkcs7.Reason);
    }

    // The URL the program uses (Pagamentos_Automaticos_ClientesNew.StoreReportFile.vb) reaches this machine's
    // timestamp stand-in (stubs/Tsa, started by scripts/services.sh).
    [Fact]
    public void Sign_WithATimestampServer_EmbedsAVerifiedTimestampToken()
    {
        string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
        var signer = new PDFSigner(MakePfx(folder, "segredo"), "segredo", "SHA-512");
        var tsaServers = new System.Collections.Specialized.OrderedDictionary();
        // Each TSA entry is a NetworkCredential with empty user and password whose domain field
        // holds the server URL.
        tsaServers.Add(0, new System.Net.NetworkCredential("", "", "https://freetsa.org/tsr"));
        signer.TsaServers = tsaServers;
        string output = Path.Combine(folder, "out.pdf");

        Assert.True(signer.Sign(MakePdf(folder), output), signer.ErrorMessage);

        var fields = new PdfReader(output).AcroFields;
        var pkcs7 = fields.VerifySignature(fields.GetSignatureNames()[0]);
        Assert.True(pkcs7.Verify());
        Assert.NotNull(pkcs7.TimeStampToken);
        Assert.True(pkcs7.VerifyTimestampImprint());
        // The token's time must lie within five minutes of now, with both sides compared in UTC.
        Assert.True(Math.Abs((pkcs7.TimeStampDate.ToUniversalTime() - DateTime.UtcNow).TotalMinutes) < 5);
    }

    /// <summary>
    /// Makes a signer whose only TSA is port 1 of the loopback address.
    /// </summary>
    static PDFSigner WithAnUnreachableTimestampServer(string folder)
    {
        var signer = new PDFSigner(MakePfx(folder, "segredo"), "segredo", "SHA-256");
        signer.TsaServers = new System.Collections.Specialized.OrderedDictionary();
        signer.TsaServers.Add(0, new System.Net.NetworkCredential("", "", "http://127.0.0.1:1/tsr"));
        return signer;
    }

    [Fact]
    public void Sign_WhenTheTimestampServerFails_ReleasesTheOutput()
    {
        string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
        var signer = WithAnUnreachableTimestampServer(folder);
        string output = Path.Combine(folder, "out.pdf");

        Assert.False(signer.Sign(MakePdf(folder), output));

        // Opening the output with FileShare.None throws if the failed Sign still holds a handle on
        // it, so this line is the assertion.
        File.Open(output, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close();
    }

    [Fact]
    public void Sign_AfterAFailure_SignsTheNextDocument()
    {
        string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
        var signer = WithAnUnreachableTimestampServer(folder);
        Assert.False(signer.Sign(MakePdf(folder), Path.Combine(folder, "out.pdf")));

        // With the TSA list empty the same signer signs without a timestamp, and it must succeed
        // after its earlier failure.
        signer.TsaServers.Clear();
        Assert.True(signer.Sign(MakePdf(folder), Path.Combine(folder, "out2.pdf")), signer.ErrorMessage);
    }

    [Fact]
    public void Sign_WithAWrongPassword_ReportsAndStaysFailed()
    {
        string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
        var signer = new PDFSigner(MakePfx(folder, "segredo"), "errada", "SHA-256");
        string input = MakePdf(folder);

        Assert.False(signer.Sign(input, Path.Combine(folder, "out.pdf")));
        Assert.NotEqual("", signer.ErrorMessage);
        // A second call with the same wrong password must fail again.
        Assert.False(signer.Sign(input, Path.Combine(folder, "out2.pdf")));
    }
}
