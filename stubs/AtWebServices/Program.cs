// Stand-in for the tax authority's (AT) SOAP web services that the program calls:
//   - SeriesWSService, https://servicos.portaldasfinancas.gov.pt:422/SeriesWSService (TorviDex):
//     registarSerie, consultarSeries, anularSerie, finalizarSerie (Series.cs);
//   - documentosTransporte, https://servicos.portaldasfinancas.gov.pt:401/sgdtws/documentosTransporte
//     (Brirobex/src/At/Reference.vb): envioDocumentoTransporte (Transport.cs).
// TLS on 127.0.0.1 with the certificate in certs/server.*; the client must present a certificate issued by
// the local CA (certs/ca.crt). Each request's WS-Security UsernameToken is decrypted with the AT private key
// (certs/at.key, the pair of certs/ChaveCifraPublicaAT2027.cer): Nonce is the AES-128 key under RSA PKCS#1
// v1.5, Password and Created are AES-ECB under that key. Created must be within 5 minutes of now, and the
// user and password must be the sub-user given on the command line. What is registered is kept in memory
// for the life of the process.
// Usage: dotnet AtWebServices.dll <certs folder> <sub-user, e.g. 999999990/1> <password>
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Threading.Tasks;
using System.Xml.Linq;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Server.Kestrel.Https;
using Microsoft.AspNetCore.Hosting;
using Microsoft.Extensions.Logging;

static class Program
{
    static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
    static RSA _atKey;
    static X509Certificate2 _ca;
    static string _user, _password;
    static readonly object _lock = new object();

    static void Main(string[] args)
    {
        string certs = args[0];
        _user = args[1];
        _password = args[2];
        _atKey = RSA.Create();
        _atKey.ImportFromPem(File.ReadAllText(Path.Combine(certs, "at.key")));
        _ca = X509CertificateLoader.LoadCertificateFromFile(Path.Combine(certs, "ca.crt"));
        var serverCert = X509Certificate2.CreateFromPemFile(Path.Combine(certs, "server.crt"), Path.Combine(certs, "server.key"));

        var builder = WebApplication.CreateBuilder();
        builder.Logging.SetMinimumLevel(LogLevel.Warning);
        builder.WebHost.ConfigureKestrel(k =>
        {
            foreach (int port in new[] { 422, 401 })
                k.Listen(IPAddress.Loopback, port, l => l.UseHttps(new HttpsConnectionAdapterOptions
                {
                    ServerCertificate = serverCert,
                    ClientCertificateMode = ClientCertificateMode.RequireCertificate,
                    ClientCertificateValidation = (cert, chain, errors) => IssuedByCa(cert),
                }));
        });
        var app = builder.Build();
        var series = new SeriesService();
        var transport = new TransportService();
        app.MapPost("/SeriesWSService", ctx => Handle(ctx, series.Handle)).RequireHost("*:422");
        app.MapPost("/sgdtws/documentosTransporte", ctx => Handle(ctx, transport.Handle)).RequireHost("*:401");
        app.Run();
    }

    static bool IssuedByCa(X509Certificate2 cert)
    {
        using var chain = new X509Chain();
        chain.ChainPolicy.TrustMode = X509ChainTrustMode.CustomRootTrust;
        chain.ChainPolicy.CustomTrustStore.Add(_ca);
        chain.ChainPolicy.RevocationMode = X509RevocationMode.NoCheck;
        return chain.Build(cert);
    }

    /// <summary>Reads the envelope, checks the security header, runs the operation on the body's element.</summary>
    static async Task Handle(HttpContext ctx, Func<XElement, string, XElement> operation)
    {
        XElement envelope;
        try { envelope = XDocument.Parse(await new StreamReader(ctx.Request.Body).ReadToEndAsync()).Root; }
        catch (Exception ex) { await Fault(ctx, "Client", "Pedido SOAP inválido: " + ex.Message); return; }

        var security = envelope.Element(Soap + "Header")?.Elements().FirstOrDefault(e => e.Name.LocalName == "Security");
        string error = CheckSecurity(security, out string nif);
        if (error != null) { await Fault(ctx, "Client", error); return; }

        var request = envelope.Element(Soap + "Body")?.Elements().FirstOrDefault();
        if (request == null) { await Fault(ctx, "Client", "Pedido SOAP sem corpo."); return; }
        XElement response;
        try { lock (_lock) response = operation(request, nif); }
        catch (Exception ex) { await Fault(ctx, "Client", ex.Message); return; }

        await Write(ctx, 200, new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "S", Soap.NamespaceName),
            new XElement(Soap + "Body", response)));
    }

    /// <summary>Null when the token decrypts, is recent and names the accepted sub-user; else the reason.</summary>
    static string CheckSecurity(XElement security, out string nif)
    {
        nif = null;
        var token = security?.Elements().FirstOrDefault(e => e.Name.LocalName == "UsernameToken");
        if (token == null) return "Cabeçalho de segurança (UsernameToken) em falta.";
        string Field(string name) => token.Elements().FirstOrDefault(e => e.Name.LocalName == name)?.Value;
        string username = Field("Username"), password, created;
        try
        {
            byte[] key = _atKey.Decrypt(Convert.FromBase64String(Field("Nonce") ?? ""), RSAEncryptionPadding.Pkcs1);
            using var aes = Aes.Create();
            aes.Key = key;
            password = Encoding.UTF8.GetString(aes.DecryptEcb(Convert.FromBase64String(Field("Password") ?? ""), PaddingMode.PKCS7));
            created = Encoding.UTF8.GetString(aes.DecryptEcb(Convert.FromBase64String(Field("Created") ?? ""), PaddingMode.PKCS7));
        }
        catch (Exception ex) { return "Não foi possível decifrar o cabeçalho de segurança: " + ex.Message; }

        if (!DateTime.TryParse(created, System.Globalization.CultureInfo.InvariantCulture,
                System.Globalization.DateTimeStyles.AdjustToUniversal | System.Globalization.DateTimeStyles.AssumeUniversal, out DateTime when))
            return "Campo Created inválido.";
        if (Math.Abs((DateTime.UtcNow - when).TotalMinutes) > 5) return "Campo Created fora do prazo de validade.";
        if (username != _user || password != _password) return "Autenticação falhou: utilizador ou senha inválidos.";
        nif = username.Split('/')[0];
        return null;
    }

    static Task Fault(HttpContext ctx, string code, string message) =>
        Write(ctx, 500, new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "S", Soap.NamespaceName),
            new XElement(Soap + "Body", new XElement(Soap + "Fault",
                new XElement("faultcode", "S:" + code), new XElement("faultstring", message)))));

    static async Task Write(HttpContext ctx, int status, XElement envelope)
    {
        ctx.Response.StatusCode = status;
        ctx.Response.ContentType = "text/xml; charset=utf-8";
        await ctx.Response.WriteAsync(envelope.ToString(SaveOptions.DisableFormatting), Encoding.UTF8);
    }

    /// <summary>A new code of the given length from upper-case letters and digits.</summary>
    internal static string NewCode(int length) => RandomNumberGenerator.GetString("ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789", length);

    /// <summary>The text of the request's child element of that name (unqualified), or null.</summary>
    internal static string Value(XElement request, string name) => request.Elements().FirstOrDefault(e => e.Name.LocalName == name)?.Value.Trim();
}
