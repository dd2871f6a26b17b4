// Local replacement of the retired NCDC site service, for the examples: it listens on the address of
// the NCDCBaseUrl setting and answers sites/{dataset}/stateAbbrev/{state} with that state's sites.
using System;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;
using ClimateData;

class NcdcServer : IDisposable
{
    private readonly HttpListener _listener = new HttpListener();

    public NcdcServer(string sitesFile)
    {
        XDocument sites = XDocument.Load(sitesFile);
        _listener.Prefixes.Add(NCDCWeather.baseUrl);
        _listener.Start();
        new Thread(() =>
        {
            while (true)
            {
                HttpListenerContext ctx;
                try { ctx = _listener.GetContext(); } catch (Exception) { return; }
                string[] seg = ctx.Request.Url.Segments;
                string state = seg[Array.IndexOf(seg, "stateAbbrev/") + 1].TrimEnd('/');
                var body = new XElement("sites", sites.Root.Elements("site").Where(s => (string)s.Element("state") == state));
                byte[] bytes = Encoding.UTF8.GetBytes(body.ToString());
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                ctx.Response.Close();
            }
        }) { IsBackground = true }.Start();
    }

    public void Dispose() { _listener.Close(); }
}
