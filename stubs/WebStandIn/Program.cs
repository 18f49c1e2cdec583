// Stands in for the web the program reads: the vendor data server and the public quote, fund and FX
// sites. A local HTTP proxy: "GET http://host/path" is answered directly; "CONNECT host:443" is
// answered 200, then TLS is spoken with a certificate for that host signed by a local CA (made on the
// first start, kept in the state folder as ca.pfx / ca.pem). Nothing reaches the internet.
// Usage: WebStandIn PORT DATA_DIR STATE_DIR
using System.Net;
using System.Net.Security;
using System.Net.Sockets;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;

/// <summary>
/// Main builds the site answers from the data folder and loads the CA before accepting loopback
/// connections, each served on its own task. Serve reads requests in a loop on one connection;
/// after CONNECT it wraps the stream in TLS, and later requests take their host from the CONNECT
/// target, while plain requests take it from an absolute URL or the Host header. Host certificates
/// are made once per host, signed by the CA, and cached in a dictionary shared by all tasks under a
/// lock. Each answer carries Content-Length, and the connection ends on Connection: close, an empty
/// or malformed request line, or an error.
/// </summary>
static class Program
{
    static X509Certificate2 ca;
    static readonly Dictionary<string, X509Certificate2> hostCerts = new();
    static Sites sites;

    static void Main(string[] args)
    {
        int port = int.Parse(args[0]);
        sites = new Sites(new Data(args[1]));
        ca = LoadOrMakeCa(args[2]);
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine($"listening on 127.0.0.1:{port}");
        while (true)
        {
            var client = listener.AcceptTcpClient();
            Task.Run(() => Serve(client));
        }
    }

    // Serves the requests of one connection (kept alive, so a client that leaves responses open
    // still gets its connection back once it has read the body).
    static void Serve(TcpClient client)
    {
        using (client)
        {
            try
            {
                Stream s = client.GetStream();
                string tunnelHost = null;
                while (true)
                {
                    var (method, target, headers) = ReadRequest(s);
                    if (method == null) return;
                    if (method == "CONNECT")
                    {
                        tunnelHost = target.Split(':')[0].ToLowerInvariant();
                        Write(s, "HTTP/1.1 200 Connection established\r\n\r\n");
                        var ssl = new SslStream(s, false);
                        ssl.AuthenticateAsServer(CertFor(tunnelHost), false, false);
                        s = ssl;
                        continue;
                    }
                    string host, pathQuery;
                    if (tunnelHost != null)
                    {
                        host = tunnelHost;
                        pathQuery = target;
                    }
                    else if (target.StartsWith("http://", StringComparison.OrdinalIgnoreCase))
                    {
                        var u = new Uri(target);
                        host = u.Host.ToLowerInvariant();
                        pathQuery = u.PathAndQuery;
                    }
                    else
                    {
                        host = (headers.GetValueOrDefault("host") ?? "").Split(':')[0].ToLowerInvariant();
                        pathQuery = target;
                    }
                    Console.WriteLine($"{method} {(tunnelHost != null ? "https" : "http")}://{host}{pathQuery}");
                    var (status, type, body) = sites.Answer(host, pathQuery);
                    byte[] b = Encoding.UTF8.GetBytes(body);
                    bool close = (headers.GetValueOrDefault("connection") ?? headers.GetValueOrDefault("proxy-connection") ?? "")
                        .Equals("close", StringComparison.OrdinalIgnoreCase);
                    Write(s, $"HTTP/1.1 {status} {(status == 200 ? "OK" : "Not Found")}\r\nContent-Type: {type}; charset=utf-8\r\n" +
                             $"Content-Length: {b.Length}\r\n{(close ? "Connection: close\r\n" : "")}\r\n");
                    if (method != "HEAD") s.Write(b, 0, b.Length);
                    s.Flush();
                    if (close) return;
                }
            }
            catch (Exception e) when (e is IOException || e is System.Security.Authentication.AuthenticationException || e is ObjectDisposedException)
            {
            }
            catch (Exception e)
            {
                Console.WriteLine("error: " + e);
            }
        }
    }

    static (string, string, Dictionary<string, string>) ReadRequest(Stream s)
    {
        var sb = new StringBuilder();
        int c;
        while ((c = s.ReadByte()) >= 0)
        {
            sb.Append((char)c);
            if (sb.Length >= 4 && sb[^1] == '\n' && sb.ToString(sb.Length - 4, 4) == "\r\n\r\n") break;
        }
        var lines = sb.ToString().Split("\r\n");
        var first = lines[0].Split(' ');
        if (first.Length < 2) return (null, null, null);
        var headers = new Dictionary<string, string>();
        foreach (var l in lines.Skip(1))
        {
            int i = l.IndexOf(':');
            if (i > 0) headers[l[..i].Trim().ToLowerInvariant()] = l[(i + 1)..].Trim();
        }
        return (first[0], first[1], headers);
    }

    static void Write(Stream s, string text)
    {
        var b = Encoding.ASCII.GetBytes(text);
        s.Write(b, 0, b.Length);
    }

    static X509Certificate2 LoadOrMakeCa(string stateDir)
    {
        Directory.CreateDirectory(stateDir);
        string pfx = Path.Combine(stateDir, "ca.pfx");
        if (!File.Exists(pfx))
        {
            using var key = RSA.Create(2048);
            var req = new CertificateRequest("CN=WebStandIn local CA", key, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1);
            req.CertificateExtensions.Add(new X509BasicConstraintsExtension(true, false, 0, true));
            req.CertificateExtensions.Add(new X509KeyUsageExtension(X509KeyUsageFlags.KeyCertSign | X509KeyUsageFlags.CrlSign, true));
            req.CertificateExtensions.Add(new X509SubjectKeyIdentifierExtension(req.PublicKey, false));
            using var made = req.CreateSelfSigned(DateTimeOffset.UtcNow.AddDays(-1), DateTimeOffset.UtcNow.AddYears(10));
            File.WriteAllBytes(pfx, made.Export(X509ContentType.Pfx));
            File.WriteAllText(Path.Combine(stateDir, "ca.pem"), made.ExportCertificatePem() + "\n");
        }
        return X509CertificateLoader.LoadPkcs12FromFile(pfx, null, X509KeyStorageFlags.Exportable);
    }

    static X509Certificate2 CertFor(string host)
    {
        lock (hostCerts)
        {
            if (hostCerts.TryGetValue(host, out var known)) return known;
            using var key = RSA.Create(2048);
            var req = new CertificateRequest("CN=" + host, key, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1);
            req.CertificateExtensions.Add(new X509BasicConstraintsExtension(false, false, 0, false));
            req.CertificateExtensions.Add(new X509KeyUsageExtension(X509KeyUsageFlags.DigitalSignature | X509KeyUsageFlags.KeyEncipherment, false));
            req.CertificateExtensions.Add(new X509EnhancedKeyUsageExtension(new OidCollection { new Oid("1.3.6.1.5.5.7.3.1") }, false));
            var san = new SubjectAlternativeNameBuilder();
            san.AddDnsName(host);
            req.CertificateExtensions.Add(san.Build());
            req.CertificateExtensions.Add(X509AuthorityKeyIdentifierExtension.CreateFromCertificate(ca, true, false));
            var serial = RandomNumberGenerator.GetBytes(16);
            serial[0] &= 0x7f;
            using var signed = req.Create(ca, DateTimeOffset.UtcNow.AddDays(-1), DateTimeOffset.UtcNow.AddYears(2), serial);
            using var withKey = signed.CopyWithPrivateKey(key);
            var cert = X509CertificateLoader.LoadPkcs12(withKey.Export(X509ContentType.Pfx), null);
            hostCerts[host] = cert;
            return cert;
        }
    }
}
