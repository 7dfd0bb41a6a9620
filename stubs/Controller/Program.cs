// Stand-in for the air-conditioning central controller device (the real device is not here).
// It answers the programs' XML over HTTP (a given port) and HTTPS (443, self-signed certificate made at start)
// on 127.0.0.x only, one address per controller of the site in Site.xml, each with its own state.
//   dotnet run --project stubs/Controller -- [--http-port 80[,8080]] [--https-port 443|0] [--ip 127.0.0.2,127.0.0.3]
//                                           [--data stubs/Controller/Site.xml] [--fail 500|close]
using System.Net;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Xml;
using System.Xml.Linq;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Logging;

var opt = new Dictionary<string, string>();
for (int i = 0; i + 1 < args.Length; i += 2) opt[args[i].TrimStart('-')] = args[i + 1];
string Opt(string k, string d) => opt.TryGetValue(k, out var v) ? v : d;
var httpPorts = Opt("http-port", "80").Split(',').Select(int.Parse).ToArray();
int httpsPort = int.Parse(Opt("https-port", "443"));
string fail = Opt("fail", "");
var site = XDocument.Load(Opt("data", Path.Combine(AppContext.BaseDirectory, "Site.xml"))).Root;
var ctls = site.Elements("Controller").ToList();
var ips = Opt("ip", string.Join(",", ctls.Select(c => (string)c.Attribute("Ip")))).Split(',', StringSplitOptions.RemoveEmptyEntries);

// one state per address: the controller of the data file with that Ip, else the one at the same position, else the first
var states = new Dictionary<string, Controller>();
for (int i = 0; i < ips.Length; i++) {
    var ip = IPAddress.Parse(ips[i].Trim());
    if (!IPAddress.IsLoopback(ip)) throw new ArgumentException("only loopback addresses (127.0.0.x): " + ip);
    var src = ctls.FirstOrDefault(c => (string)c.Attribute("Ip") == ip.ToString()) ?? (i < ctls.Count ? ctls[i] : ctls[0]);
    states[ip.ToString()] = new Controller(new XElement(src.Element("DatabaseManager")));
}

var cert = MakeCertificate(states.Keys);
var builder = WebApplication.CreateSlimBuilder(new WebApplicationOptions { Args = Array.Empty<string>() });
builder.Logging.ClearProviders();
builder.WebHost.ConfigureKestrel(k => {
    k.Limits.MaxRequestBodySize = null;
    foreach (var ip in states.Keys) {
        foreach (var p in httpPorts) k.Listen(IPAddress.Parse(ip), p);
        if (httpsPort > 0) k.Listen(IPAddress.Parse(ip), httpsPort, l => l.UseHttps(cert));
    }
});
var app = builder.Build();
app.Run(Handle);
Console.WriteLine("controller stand-in: {0} on http:{1} https:{2}{3}", string.Join(",", states.Keys), string.Join(",", httpPorts), httpsPort,
    fail == "" ? "" : " fail:" + fail);
app.Run();

async Task Handle(HttpContext ctx) {
    if (fail == "close") { ctx.Abort(); return; }
    if (fail == "500") { ctx.Response.StatusCode = 500; return; }
    var st = states[ctx.Connection.LocalIpAddress.MapToIPv4().ToString()];
    var req = ctx.Request;
    if (req.ContentType?.StartsWith("multipart/", StringComparison.OrdinalIgnoreCase) == true) {
        // floor image upload: stored under its multipart file name
        var form = await req.ReadFormAsync();
        foreach (var f in form.Files) {
            using var ms = new MemoryStream();
            await f.CopyToAsync(ms);
            lock (st) st.Images[Path.GetFileName(f.FileName.Replace('\\', '/'))] = ms.ToArray();
        }
        Log(ctx, "upload " + string.Join(",", form.Files.Select(f => f.FileName)));
        return;
    }
    using var body = new MemoryStream();
    await req.Body.CopyToAsync(body);
    var text = Encoding.UTF8.GetString(body.ToArray()).TrimStart('\uFEFF');
    if (!text.Contains("<Packet")) {
        // floor image download: the file name is the end of the path
        var name = Uri.UnescapeDataString(req.Path.Value.Split('/').Last());
        byte[] img;
        lock (st) st.Images.TryGetValue(name, out img);
        Log(ctx, "download " + name + (img == null ? " 404" : ""));
        if (img == null) { ctx.Response.StatusCode = 404; return; }
        ctx.Response.ContentType = "application/octet-stream";
        ctx.Response.ContentLength = img.Length;
        await ctx.Response.Body.WriteAsync(img);
        return;
    }
    XElement packet;
    try { packet = XDocument.Parse(text).Root; }
    catch (XmlException) { ctx.Response.StatusCode = 400; return; }
    var cmd = ((string)packet.Element("Command") ?? "").Trim();
    if (cmd != "getRequest" && cmd != "setRequest") { ctx.Response.StatusCode = 400; return; }
    bool get = cmd == "getRequest";
    var dm = new XElement("DatabaseManager");
    lock (st)
        foreach (var r in packet.Element("DatabaseManager")?.Elements() ?? Enumerable.Empty<XElement>())
            if (get) dm.Add(st.Get(r, st.Db)); else dm.Add(st.Set(r, st.Db));
    var answer = new XElement("Packet", new XElement("Command", get ? "getResponse" : "setResponse"), dm);
    Log(ctx, cmd + " " + string.Join(",", dm.Elements().Select(e => e.Name.LocalName)));
    var ws = new XmlWriterSettings { Encoding = new UTF8Encoding(false), Indent = true };
    using var outMs = new MemoryStream();
    using (var w = XmlWriter.Create(outMs, ws)) new XDocument(new XDeclaration("1.0", "utf-8", null), answer).Save(w);
    ctx.Response.ContentType = "text/xml; charset=utf-8";
    ctx.Response.ContentLength = outMs.Length;
    await ctx.Response.Body.WriteAsync(outMs.ToArray());
}

static void Log(HttpContext ctx, string what) =>
    Console.WriteLine("{0:HH:mm:ss} {1}:{2} {3}", DateTime.Now, ctx.Connection.LocalIpAddress.MapToIPv4(), ctx.Connection.LocalPort, what);

static X509Certificate2 MakeCertificate(IEnumerable<string> ips) {
    using var rsa = RSA.Create(2048);
    var req = new CertificateRequest("CN=controller stand-in", rsa, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1);
    var san = new SubjectAlternativeNameBuilder();
    foreach (var ip in ips) san.AddIpAddress(IPAddress.Parse(ip));
    req.CertificateExtensions.Add(san.Build());
    using var c = req.CreateSelfSigned(DateTimeOffset.Now.AddDays(-1), DateTimeOffset.Now.AddYears(1));
    return X509CertificateLoader.LoadPkcs12(c.Export(X509ContentType.Pfx), null);
}

// The state of one controller: its DatabaseManager tree, its clock offset from the machine's clock, its floor images.
class Controller(XElement db) {
    public XElement Db = db;
    public Dictionary<string, byte[]> Images = new();
    TimeSpan clock = TimeSpan.Zero;
    // attributes that name a record when they come first in an element (Mnet Group="1" and Mnet Address="1" are different records)
    static readonly HashSet<string> Keys = new() { "Index", "Ec", "EC", "Group", "Address", "OcAddress", "AeSubNo", "Floor", "Area",
        "Type", "YPIndex", "WIndex", "Season", "PriorityLevel", "FunctionIndex", "User" };
    static readonly string[] ClockParts = { "Year", "Month", "Day", "Hour", "Minute", "Second" };

    static bool IsList(XElement e) => e.Name.LocalName.EndsWith("List");
    static bool FirstIsKey(XElement r) => r.FirstAttribute is { } f && f.Value != "*" && Keys.Contains(f.Name.LocalName);

    // a get matches a record whose first key and given values agree; values the record does not hold are not compared
    static bool Match(XElement r, XElement c) =>
        (!FirstIsKey(r) || c.FirstAttribute?.Name == r.FirstAttribute.Name) &&
        r.Attributes().All(a => a.Value == "*" || c.Attribute(a.Name) is not { } v || v.Value == a.Value);

    public IEnumerable<XElement> Get(XElement r, XElement s) {
        if (r.Name == "Clock") return new[] { ClockAnswer(r) };
        var ms = s?.Elements(r.Name).Where(c => Match(r, c)).ToList();
        // a request for child elements (Mnet > RefSystemList) is answered by the records that hold them
        if (r.HasElements && ms?.Any(c => c.HasElements) == true) ms = ms.Where(c => r.Elements().Any(e => c.Element(e.Name) != null)).ToList();
        return ms == null || ms.Count == 0 ? new[] { Fill(r, null) } : ms.Select(c => Fill(r, c));
    }

    // "*" attributes are filled from the record (left out where it holds none); an element asked with no "*" and
    // no children is answered whole; a list asked without records is answered with all its records
    XElement Fill(XElement r, XElement c) {
        bool asks = r.Attributes().Any(a => a.Value == "*");
        if (c != null && !asks && !r.HasElements) return new XElement(c);
        var o = new XElement(r.Name, r.Attributes().Select(a => a.Value != "*" ? a : c?.Attribute(a.Name)).Where(a => a != null)
            .Select(a => new XAttribute(a)));
        if (r.HasElements) foreach (var ch in r.Elements()) o.Add(Get(ch, c));
        else if (c != null && IsList(r)) o.Add(c.Elements().Select(e => new XElement(e)));
        return o;
    }

    public XElement Set(XElement r, XElement s) {
        if (r.Name == "Clock") {
            var now = DateTime.Now + clock;
            int P(int i) => int.TryParse((string)r.Attribute(ClockParts[i]), out var v) ? v : new[] { now.Year, now.Month, now.Day, now.Hour, now.Minute, now.Second }[i];
            clock = new DateTime(P(0), P(1), P(2), P(3), P(4), P(5)) - DateTime.Now;
            return ClockAnswer(r);
        }
        if (r.Name == "FunctionControl" && r.Attribute("KeyCode") != null) {
            // licence registration is a licence check: always refused, nothing stored
            var no = new XElement(r.Name, r.Attributes().Where(a => a.Value != "*").Select(a => new XAttribute(a)));
            no.SetAttributeValue("Reply", "REJECT");
            if (r.Attribute("Reason") != null) no.SetAttributeValue("Reason", "KEYCODE_ERR");
            return no;
        }
        var c = FirstIsKey(r)
            ? s.Elements(r.Name).FirstOrDefault(e => e.FirstAttribute?.Name == r.FirstAttribute.Name && e.FirstAttribute.Value == r.FirstAttribute.Value)
            : s.Elements(r.Name).FirstOrDefault();
        if (c == null) s.Add(c = new XElement(r.Name));
        foreach (var a in r.Attributes().Where(a => a.Value != "*")) c.SetAttributeValue(a.Name, a.Value);
        var o = new XElement(r.Name, r.Attributes().Select(a => c.Attribute(a.Name)).Where(a => a != null).Select(a => new XAttribute(a)));
        if (IsList(r)) {
            // a list set replaces the records of that list
            c.RemoveNodes();
            c.Add(r.Elements().Select(e => new XElement(e)));
            o.Add(r.Elements().Select(e => new XElement(e)));
        } else foreach (var ch in r.Elements()) o.Add(Set(ch, c));
        return o;
    }

    XElement ClockAnswer(XElement r) {
        var t = DateTime.Now + clock;
        var v = new[] { t.Year, t.Month, t.Day, t.Hour, t.Minute, t.Second };
        return new XElement(r.Name, r.Attributes().Select(a => Array.IndexOf(ClockParts, a.Name.LocalName) is var i && i >= 0
            ? new XAttribute(a.Name, v[i]) : a.Value == "*" ? null : new XAttribute(a)));
    }
}
