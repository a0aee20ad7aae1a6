// Stand-in for the mail server that the program sends through (System.Net.Mail and FastReport's e-mail
// export, host from CONFIGURACOES.SMTP): SMTP on 127.0.0.1, with or without AUTH (PLAIN and LOGIN are
// offered and any credentials are taken) and STARTTLS (certificate from the local CA). Each message is
// kept as it arrived, in <mail folder>/<time>-<n>.eml, after a Return-Path and an X-Envelope-To line
// naming the envelope's sender and recipients (Bcc recipients appear only there).
// Usage: dotnet Smtp.dll <port> <server.crt> <server.key> <mail folder>
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Security;
using System.Net.Sockets;
using System.Security.Authentication;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Threading;
using System.Threading.Tasks;

/// <summary>
/// Runs each accepted connection on its own task through a minimal ESMTP dialogue that never relays
/// or delivers anything, unlike a real mail server: every session, with or without TLS and AUTH,
/// ends only in files in the mail folder.
/// </summary>
static class Program
{
    static X509Certificate2 _cert;
    static string _folder;
    static int _count;

    static void Main(string[] args)
    {
        int port = int.Parse(args[0]);
        _cert = X509Certificate2.CreateFromPemFile(args[1], args[2]);
        _folder = Path.GetFullPath(args[3]);
        Directory.CreateDirectory(_folder);
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        while (true)
        {
            TcpClient client = listener.AcceptTcpClient();
            Task.Run(() =>
            {
                try { using (client) Session(client.GetStream()); }
                catch (Exception ex) { Console.Error.WriteLine(ex.Message); }
            });
        }
    }

    static void Session(Stream stream)
    {
        var latin1 = Encoding.Latin1;
        var reader = new StreamReader(stream, latin1);
        var writer = new StreamWriter(stream, latin1) { NewLine = "\r\n", AutoFlush = true };
        bool tls = false;
        string from = null;
        var to = new List<string>();
        writer.WriteLine("220 smtp.brisavio.example ESMTP stand-in");
        string line;
        while ((line = reader.ReadLine()) != null)
        {
            string verb = (line.Length >= 4 ? line.Substring(0, 4) : line).ToUpperInvariant();
            string arg = line.Length > 5 ? line.Substring(5).Trim() : "";
            switch (verb)
            {
                case "EHLO":
                    writer.WriteLine("250-smtp.brisavio.example");
                    writer.WriteLine("250-8BITMIME");
                    if (!tls) writer.WriteLine("250-STARTTLS");
                    writer.WriteLine("250 AUTH PLAIN LOGIN");
                    break;
                case "HELO": writer.WriteLine("250 smtp.brisavio.example"); break;
                case "STAR":
                    if (tls || !line.Equals("STARTTLS", StringComparison.OrdinalIgnoreCase)) { writer.WriteLine("503 Bad sequence of commands"); break; }
                    writer.WriteLine("220 Ready to start TLS");
                    var ssl = new SslStream(stream);
#pragma warning disable SYSLIB0039 // Mono's SmtpClient asks for TLS 1.0
                    ssl.AuthenticateAsServer(_cert, false, SslProtocols.Tls | SslProtocols.Tls11 | SslProtocols.Tls12 | SslProtocols.Tls13, false);
#pragma warning restore SYSLIB0039
                    stream = ssl;
                    reader = new StreamReader(stream, latin1);
                    writer = new StreamWriter(stream, latin1) { NewLine = "\r\n", AutoFlush = true };
                    tls = true;
                    from = null;
                    to.Clear();
                    break;
                case "AUTH":
                    string[] parts = arg.Split(' ', 2);
                    string mech = parts[0].ToUpperInvariant();
                    if (mech == "PLAIN" && parts.Length == 1) { writer.WriteLine("334 "); reader.ReadLine(); }
                    else if (mech == "LOGIN")
                    {
                        if (parts.Length == 1) { writer.WriteLine("334 VXNlcm5hbWU6"); reader.ReadLine(); }
                        writer.WriteLine("334 UGFzc3dvcmQ6");
                        reader.ReadLine();
                    }
                    else if (mech != "PLAIN") { writer.WriteLine("504 Unrecognized authentication type"); break; }
                    writer.WriteLine("235 Authentication successful");
                    break;
                case "MAIL":
                    from = Address(arg);
                    to.Clear();
                    writer.WriteLine("250 OK");
                    break;
                case "RCPT":
                    if (from == null) { writer.WriteLine("503 Need MAIL command"); break; }
                    // Any recipient is taken as given, with no check of its form, domain or
                    // mailbox, where a real server may refuse it with a 5xx reply.
                    to.Add(Address(arg));
                    writer.WriteLine("250 OK");
                    break;
                case "DATA":
                    if (from == null || to.Count == 0) { writer.WriteLine("503 Need RCPT command"); break; }
                    writer.WriteLine("354 End data with <CR><LF>.<CR><LF>");
                    var message = new StringBuilder();
                    message.Append("Return-Path: <").Append(from).Append(">\r\n");
                    message.Append("X-Envelope-To: ").Append(string.Join(", ", to)).Append("\r\n");
                    // No size limit is applied to the message body, so a message of any length is
                    // read fully into memory before it is saved.
                    while ((line = reader.ReadLine()) != null && line != ".")
                        message.Append(line.StartsWith('.') ? line.Substring(1) : line).Append("\r\n");
                    string name = DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") + "-" + Interlocked.Increment(ref _count) + ".eml";
                    File.WriteAllText(Path.Combine(_folder, name + ".part"), message.ToString(), latin1);
                    File.Move(Path.Combine(_folder, name + ".part"), Path.Combine(_folder, name));
                    writer.WriteLine("250 OK: queued as " + name);
                    from = null;
                    to.Clear();
                    break;
                case "RSET": from = null; to.Clear(); writer.WriteLine("250 OK"); break;
                case "NOOP": writer.WriteLine("250 OK"); break;
                case "VRFY": writer.WriteLine("252 Cannot VRFY user"); break;
                case "QUIT": writer.WriteLine("221 Bye"); return;
                default: writer.WriteLine("500 Command not recognized"); break;
            }
        }
    }

    /// <summary>The address inside "FROM:&lt;a@b&gt; ..." or "TO:&lt;a@b&gt;".</summary>
    static string Address(string arg)
    {
        int start = arg.IndexOf('<'), end = arg.IndexOf('>');
        return start >= 0 && end > start ? arg.Substring(start + 1, end - start - 1) : arg.Substring(arg.IndexOf(':') + 1).Trim();
    }
}
