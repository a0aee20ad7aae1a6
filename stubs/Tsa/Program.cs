// Stand-in for the RFC 3161 timestamp server that the program's PDF sealing asks
// (https://freetsa.org/tsr, Pagamentos_Automaticos_ClientesNew.StoreReportFile.vb; RenmeVo): takes a POSTed
// application/timestamp-query and answers application/timestamp-reply made by `openssl ts -reply` with
// its own signer (tsa.crt/tsa.key, issued by the local CA; configuration tsa.cnf). Plain HTTP on
// 127.0.0.1; nginx (scripts/services.sh) serves it over HTTPS for freetsa.org.
// Usage: dotnet Tsa.dll <port> <folder of tsa.cnf, tsa.crt, tsa.key> <CA certificate> <state folder>
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Threading.Tasks;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Logging;

static class Program
{
    static readonly object _lock = new object();

    static void Main(string[] args)
    {
        int port = int.Parse(args[0]);
        string dir = Path.GetFullPath(args[1]), ca = Path.GetFullPath(args[2]), state = Path.GetFullPath(args[3]);
        Directory.CreateDirectory(state);
        if (!File.Exists(Path.Combine(state, "tsaserial"))) File.WriteAllText(Path.Combine(state, "tsaserial"), "01\n");

        var builder = WebApplication.CreateBuilder();
        builder.Logging.SetMinimumLevel(LogLevel.Warning);
        builder.WebHost.ConfigureKestrel(k => k.Listen(IPAddress.Loopback, port));
        var app = builder.Build();
        app.MapPost("/tsr", async ctx =>
        {
            if (!string.Equals(ctx.Request.ContentType, "application/timestamp-query", StringComparison.OrdinalIgnoreCase))
            {
                ctx.Response.StatusCode = 415;
                return;
            }
            var query = new MemoryStream();
            await ctx.Request.Body.CopyToAsync(query);
            string error;
            byte[] reply;
            lock (_lock) reply = Reply(query.ToArray(), dir, ca, state, out error);
            if (reply == null)
            {
                ctx.Response.StatusCode = 400;
                await ctx.Response.WriteAsync(error);
                return;
            }
            ctx.Response.ContentType = "application/timestamp-reply";
            await ctx.Response.Body.WriteAsync(reply);
        });
        app.Run();
    }

    /// <summary>The DER TimeStampResp that openssl makes for the query, or null with openssl's message.</summary>
    static byte[] Reply(byte[] query, string dir, string ca, string state, out string error)
    {
        string tsq = Path.Combine(state, "query.tsq"), tsr = Path.Combine(state, "reply.tsr");
        File.WriteAllBytes(tsq, query);
        File.Delete(tsr);
        var psi = new ProcessStartInfo("openssl") { RedirectStandardError = true, RedirectStandardOutput = true };
        foreach (string a in new[] { "ts", "-reply", "-config", Path.Combine(dir, "tsa.cnf"), "-queryfile", tsq, "-out", tsr })
            psi.ArgumentList.Add(a);
        psi.Environment["TSA_DIR"] = dir;
        psi.Environment["TSA_STATE"] = state;
        psi.Environment["TSA_CA"] = ca;
        using var p = Process.Start(psi);
        string output = p.StandardOutput.ReadToEnd() + p.StandardError.ReadToEnd();
        p.WaitForExit();
        error = output;
        return p.ExitCode == 0 && File.Exists(tsr) ? File.ReadAllBytes(tsr) : null;
    }
}
