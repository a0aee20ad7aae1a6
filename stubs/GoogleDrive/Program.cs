// Stand-in for Google sign-in and Google Drive v3 as SyleNex uses them (GoogleDriveService.cs):
//   - POST /token (oauth2.googleapis.com): refresh_token grant for the client id, secret and refresh token
//     given on the command line; hands out a new access token valid for an hour;
//   - GET /drive/v3/files?q=...: files.list with the query forms the part sends (name = '..', mimeType = '..',
//     trashed = false, '<id>' in parents, joined by and);
//   - POST /drive/v3/files: files.create of a folder (metadata only);
//   - POST then PUT /upload/drive/v3/files?uploadType=resumable: resumable media upload.
// Drive requests need a valid access token (Authorization: Bearer). Uploaded files are written to
// <drive folder>/<id>/<name>; the file list is kept in memory for the life of the process. Plain HTTP on
// 127.0.0.1; nginx (scripts/services.sh) serves it over HTTPS for www.googleapis.com and oauth2.googleapis.com.
// The interactive sign-in (a browser sent to accounts.google.com) has no stand-in.
// Usage: dotnet GoogleDrive.dll <port> <drive folder> <client id> <client secret> <refresh token>
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Logging;

static class Program
{
    class DriveFile { public string Id, Name, MimeType; public List<string> Parents; }
    class Upload { public DriveFile File; public MemoryStream Data = new MemoryStream(); }

    static readonly object _lock = new object();
    static readonly Dictionary<string, DateTime> _tokens = new Dictionary<string, DateTime>();
    static readonly List<DriveFile> _files = new List<DriveFile>();
    static readonly Dictionary<string, Upload> _uploads = new Dictionary<string, Upload>();
    static string _folder;

    static void Main(string[] args)
    {
        int port = int.Parse(args[0]);
        _folder = Path.GetFullPath(args[1]);
        string clientId = args[2], secret = args[3], refreshToken = args[4];
        Directory.CreateDirectory(_folder);

        var builder = WebApplication.CreateBuilder();
        builder.Logging.SetMinimumLevel(LogLevel.Warning);
        builder.WebHost.ConfigureKestrel(k => k.Listen(IPAddress.Loopback, port));
        // The client library sends its JSON bodies gzip-compressed (Content-Encoding: gzip).
        builder.Services.AddRequestDecompression();
        var app = builder.Build();
        app.UseRequestDecompression();

        app.MapPost("/token", async ctx =>
        {
            var form = await ctx.Request.ReadFormAsync();
            if (form["grant_type"] != "refresh_token" || form["client_id"] != clientId || form["client_secret"] != secret
                || form["refresh_token"] != refreshToken)
            {
                await Json(ctx, 400, new JsonObject { ["error"] = "invalid_grant", ["error_description"] = "Token has been expired or revoked." });
                return;
            }
            string token = "ya29." + Id(40);
            lock (_lock) _tokens[token] = DateTime.UtcNow.AddHours(1);
            await Json(ctx, 200, new JsonObject { ["access_token"] = token, ["expires_in"] = 3599, ["token_type"] = "Bearer",
                ["scope"] = "https://www.googleapis.com/auth/drive.file" });
        });

        app.MapGet("/drive/v3/files", async ctx =>
        {
            if (!await Authorized(ctx)) return;
            List<Func<DriveFile, bool>> filters = Query(ctx.Request.Query["q"]);
            if (filters == null) { await Error(ctx, 400, "Invalid Value"); return; }
            JsonArray found;
            lock (_lock) found = new JsonArray(_files.Where(f => filters.All(t => t(f))).Select(ToJson).ToArray());
            await Json(ctx, 200, new JsonObject { ["files"] = found });
        });

        app.MapPost("/drive/v3/files", async ctx =>
        {
            if (!await Authorized(ctx)) return;
            DriveFile file = await Metadata(ctx);
            if (file.MimeType != "application/vnd.google-apps.folder") { await Error(ctx, 400, "Media content expected."); return; }
            lock (_lock) _files.Add(file);
            await Json(ctx, 200, ToJson(file));
        });

        app.MapPost("/upload/drive/v3/files", async ctx =>
        {
            if (!await Authorized(ctx)) return;
            if (ctx.Request.Query["uploadType"] != "resumable") { await Error(ctx, 400, "Only resumable uploads are served."); return; }
            var upload = new Upload { File = await Metadata(ctx) };
            string uploadId = Id(24);
            lock (_lock) _uploads[uploadId] = upload;
            ctx.Response.Headers.Location = "https://" + ctx.Request.Host + "/upload/drive/v3/files?uploadType=resumable&upload_id=" + uploadId;
            ctx.Response.StatusCode = 200;
        });

        app.MapPut("/upload/drive/v3/files", async ctx =>
        {
            Upload upload;
            lock (_lock) _uploads.TryGetValue(ctx.Request.Query["upload_id"].ToString(), out upload);
            if (upload == null) { await Error(ctx, 404, "Upload session not found."); return; }
            // Content-Range: "bytes first-last/total", or "bytes */total" to ask how much arrived.
            var range = Regex.Match(ctx.Request.Headers.ContentRange.ToString(), @"^bytes (\d+-\d+|\*)/(\d+|\*)$");
            var chunk = new MemoryStream();
            await ctx.Request.Body.CopyToAsync(chunk);
            chunk.Position = 0;
            chunk.CopyTo(upload.Data);
            long total = range.Success && range.Groups[2].Value != "*" ? long.Parse(range.Groups[2].Value) : upload.Data.Length;
            if (upload.Data.Length < total)
            {
                if (upload.Data.Length > 0) ctx.Response.Headers["Range"] = "bytes=0-" + (upload.Data.Length - 1);
                ctx.Response.StatusCode = 308;
                return;
            }
            string dir = Path.Combine(_folder, upload.File.Id);
            Directory.CreateDirectory(dir);
            File.WriteAllBytes(Path.Combine(dir, Path.GetFileName(upload.File.Name)), upload.Data.ToArray());
            lock (_lock)
            {
                _files.Add(upload.File);
                _uploads.Remove(ctx.Request.Query["upload_id"].ToString());
            }
            await Json(ctx, 200, ToJson(upload.File));
        });

        app.Run();
    }

    static string Id(int length) => RandomNumberGenerator.GetString("ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789_-", length);

    static async Task<bool> Authorized(HttpContext ctx)
    {
        string header = ctx.Request.Headers.Authorization.ToString();
        string token = header.StartsWith("Bearer ") ? header.Substring(7).Trim() : null;
        bool valid;
        lock (_lock) valid = token != null && _tokens.TryGetValue(token, out DateTime until) && until > DateTime.UtcNow;
        if (!valid) await Error(ctx, 401, "Request had invalid authentication credentials.");
        return valid;
    }

    /// <summary>A new file or folder from the JSON metadata in the request body (name, mimeType, parents).</summary>
    static async Task<DriveFile> Metadata(HttpContext ctx)
    {
        var json = JsonNode.Parse(await new StreamReader(ctx.Request.Body).ReadToEndAsync())?.AsObject() ?? new JsonObject();
        var parents = json["parents"]?.AsArray().Select(p => p.GetValue<string>()).ToList();
        return new DriveFile
        {
            Id = Id(28),
            Name = json["name"]?.GetValue<string>() ?? "Untitled",
            MimeType = json["mimeType"]?.GetValue<string>() ?? ctx.Request.Headers["X-Upload-Content-Type"].ToString(),
            Parents = parents == null || parents.Count == 0 ? new List<string> { "root" } : parents,
        };
    }

    /// <summary>The tests of a files.list query, or null when a clause is not understood.</summary>
    static List<Func<DriveFile, bool>> Query(string q)
    {
        var tests = new List<Func<DriveFile, bool>>();
        if (string.IsNullOrWhiteSpace(q)) return tests;
        const string quoted = @"'((?:[^'\\]|\\.)*)'";
        foreach (string clause in SplitAnd(q))
        {
            Match m;
            if ((m = Regex.Match(clause, @"^(name|mimeType)\s*=\s*" + quoted + "$")).Success)
            {
                string field = m.Groups[1].Value, value = Unescape(m.Groups[2].Value);
                tests.Add(f => (field == "name" ? f.Name : f.MimeType) == value);
            }
            else if ((m = Regex.Match(clause, @"^trashed\s*=\s*(true|false)$")).Success)
            {
                bool trashed = m.Groups[1].Value == "true";
                tests.Add(f => !trashed);
            }
            else if ((m = Regex.Match(clause, "^" + quoted + @"\s+in\s+parents$")).Success)
            {
                string parent = Unescape(m.Groups[1].Value);
                tests.Add(f => f.Parents.Contains(parent));
            }
            else return null;
        }
        return tests;
    }

    /// <summary>The clauses of a query joined by " and " outside quoted values.</summary>
    static IEnumerable<string> SplitAnd(string q)
    {
        int start = 0;
        bool inQuote = false;
        for (int i = 0; i < q.Length; i++)
        {
            if (inQuote && q[i] == '\\') { i++; continue; }
            if (q[i] == '\'') inQuote = !inQuote;
            else if (!inQuote && string.Compare(q, i, " and ", 0, 5, StringComparison.OrdinalIgnoreCase) == 0)
            {
                yield return q.Substring(start, i - start).Trim();
                start = i + 5;
                i += 4;
            }
        }
        yield return q.Substring(start).Trim();
    }

    static string Unescape(string value) => Regex.Replace(value, @"\\(.)", "$1");

    static JsonObject ToJson(DriveFile f) => new JsonObject
    {
        ["kind"] = "drive#file", ["id"] = f.Id, ["name"] = f.Name, ["mimeType"] = f.MimeType,
        ["parents"] = new JsonArray(f.Parents.Select(p => (JsonNode)p).ToArray()),
    };

    static Task Error(HttpContext ctx, int status, string message) =>
        Json(ctx, status, new JsonObject { ["error"] = new JsonObject { ["code"] = status, ["message"] = message } });

    static async Task Json(HttpContext ctx, int status, JsonNode body)
    {
        ctx.Response.StatusCode = status;
        ctx.Response.ContentType = "application/json; charset=UTF-8";
        await ctx.Response.WriteAsync(body.ToJsonString());
    }
}
