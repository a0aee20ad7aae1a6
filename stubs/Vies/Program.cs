// Stand-in for the European Commission's VAT number check (VIES), the SOAP service checkVatService at
// http://ec.europa.eu/taxation_customs/vies/services/checkVatService, which the program asks through
// Funcoes_Partilhadas.VerificaNIF (setting Brirobex_Industry_EuEuropaEc_checkVatService) from the customer,
// supplier and document screens. It answers checkVat with countryCode, vatNumber, requestDate and valid:
// true when the number passes its country's check-digit rule (Portugal: nine digits, mod 11), else false;
// name and address are "---", as the real service answers when a member state does not publish them.
// A member state whose rule this stand-in does not know gets the service's fault MS_UNAVAILABLE; a country
// that is not a member state, or a request without the two fields, INVALID_INPUT.
// Plain HTTP on 127.0.0.1 (ec.europa.eu points here through /etc/hosts, scripts/services.sh).
// Usage: dotnet Vies.dll <port>
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Security;
using System.Xml.Linq;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Logging;

static class Program
{
    const string Path = "/taxation_customs/vies/services/checkVatService";

    /// <summary>The member states' codes as VIES names them (Greece is EL, Northern Ireland XI).</summary>
    static readonly HashSet<string> MemberStates = new HashSet<string>(
        "AT BE BG CY CZ DE DK EE EL ES FI FR HR HU IE IT LT LU LV MT NL PL PT RO SE SI SK XI".Split(' '));

    /// <summary>Check-digit rules by country.</summary>
    static readonly Dictionary<string, Func<string, bool>> Rules = new Dictionary<string, Func<string, bool>>
    {
        ["PT"] = Portugal,
    };

    static void Main(string[] args)
    {
        int port = int.Parse(args[0]);
        var builder = WebApplication.CreateBuilder();
        builder.Logging.SetMinimumLevel(LogLevel.Warning);
        builder.WebHost.ConfigureKestrel(k => k.Listen(IPAddress.Loopback, port));
        var app = builder.Build();
        app.MapPost(Path, async ctx =>
        {
            string body = await new StreamReader(ctx.Request.Body).ReadToEndAsync();
            string country = null, number = null;
            try
            {
                var request = XDocument.Parse(body).Descendants().FirstOrDefault(e => e.Name.LocalName == "checkVat");
                country = request?.Elements().FirstOrDefault(e => e.Name.LocalName == "countryCode")?.Value.Trim().ToUpperInvariant();
                number = request?.Elements().FirstOrDefault(e => e.Name.LocalName == "vatNumber")?.Value.Replace(" ", "").ToUpperInvariant();
            }
            catch (System.Xml.XmlException) { }
            ctx.Response.ContentType = "text/xml; charset=utf-8";
            if (string.IsNullOrEmpty(country) || string.IsNullOrEmpty(number) || !MemberStates.Contains(country))
            {
                ctx.Response.StatusCode = 500;
                await ctx.Response.WriteAsync(Fault("INVALID_INPUT"));
                return;
            }
            if (!Rules.TryGetValue(country, out var rule))
            {
                ctx.Response.StatusCode = 500;
                await ctx.Response.WriteAsync(Fault("MS_UNAVAILABLE"));
                return;
            }
            if (number.StartsWith(country)) number = number.Substring(country.Length);
            await ctx.Response.WriteAsync(Envelope(
                "<checkVatResponse xmlns=\"urn:ec.europa.eu:taxud:vies:services:checkVat:types\">" +
                "<countryCode>" + SecurityElement.Escape(country) + "</countryCode>" +
                "<vatNumber>" + SecurityElement.Escape(number) + "</vatNumber>" +
                "<requestDate>" + DateTimeOffset.Now.ToString("yyyy-MM-ddzzz") + "</requestDate>" +
                "<valid>" + (rule(number) ? "true" : "false") + "</valid>" +
                "<name>---</name><address>---</address></checkVatResponse>"));
        });
        app.Run();
    }

    /// <summary>Nine digits; the last is 11 minus the weighted sum (weights 9..2) mod 11, 0 when that is 10 or 11.</summary>
    static bool Portugal(string n)
    {
        if (n.Length != 9 || !n.All(char.IsDigit)) return false;
        int sum = 0;
        for (int i = 0; i < 8; i++) sum += (n[i] - '0') * (9 - i);
        int check = 11 - sum % 11;
        return n[8] - '0' == (check >= 10 ? 0 : check);
    }

    static string Envelope(string body) =>
        "<soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body>" + body + "</soap:Body></soap:Envelope>";

    static string Fault(string code) =>
        Envelope("<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" + code + "</faultstring></soap:Fault>");
}
