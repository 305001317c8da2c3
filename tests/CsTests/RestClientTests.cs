/*
 * Runs a local HttpListener on a free loopback port that serves `/echo` (returns the request body)
 * and `/wert` (fixed JSON), and answers 404 to anything else. The listener loop stores the last
 * body and method in fields that the tests read after each RestClient call. The tests cover sync
 * and async JSON exchange, error logging, and proxy routing. Proxy settings are reset at the start
 * of tests and in Dispose.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using GARRILIX.Logging2012;
using GARRILIX.WebClient;
using Newtonsoft.Json;
using Xunit;

namespace CsTests
{
    public class RestClientTests : IDisposable
    {
        public class Anfrage { public string Name { get; set; } public int Zahl { get; set; } }

        private readonly HttpListener _listener = new HttpListener();
        private readonly string _url;
        /// <summary>
        /// Written by the background listener loop and read by tests after the call that triggered
        /// the request has returned.
        /// </summary>
        private string _letzterBody;
        private string _letzteMethode;

        public RestClientTests()
        {
            _url = "http://127.0.0.1:" + FreierPort() + "/";
            _listener.Prefixes.Add(_url);
            _listener.Start();
            Task.Run(Bearbeiten);
        }

        /// <summary>
        /// Binding to port 0 lets the OS choose an unused port, which is read back and released for
        /// the HttpListener prefix.
        /// </summary>
        internal static int FreierPort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        private async Task Bearbeiten()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext ctx;
                // Once `_listener.Stop()` runs in Dispose, GetContextAsync throws, and the catch
                // ends the loop.
                try { ctx = await _listener.GetContextAsync(); } catch { return; }
                using (var rd = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                    _letzterBody = rd.ReadToEnd();
                _letzteMethode = ctx.Request.HttpMethod;
                string antwort;
                // Echoing the body lets a posted object come straight back: posting Zahl = 7
                // returns JSON with Zahl 7.
                if (ctx.Request.Url.AbsolutePath == "/echo")
                    antwort = _letzterBody;
                else if (ctx.Request.Url.AbsolutePath == "/wert")
                    antwort = JsonConvert.SerializeObject(new Anfrage { Name = "Bonn äö", Zahl = 42 });
                else
                {
                    // A 404 with an empty body is what the error test relies on to make RestClient
                    // throw WebException.
                    ctx.Response.StatusCode = 404;
                    antwort = "";
                }
                byte[] b = Encoding.UTF8.GetBytes(antwort);
                ctx.Response.OutputStream.Write(b, 0, b.Length);
                // Closing the response completes it, so the client call returns.
                ctx.Response.Close();
            }
        }

        public void Dispose()
        {
            // RestClient is configured through static calls, so a proxy set by one test would
            // otherwise carry over into later tests.
            RestClient.SetProxySettings(false, null, null, false, null, null);
            _listener.Stop();
        }

        [Fact]
        public async Task GetUndPost_TauschenJsonAus()
        {
            RestClient.SetProxySettings(false, null, null, false, null, null);
            Assert.Equal(42, RestClient.Get<Anfrage>(_url + "wert").Zahl);
            Assert.Contains("Bonn äö", RestClient.GetRaw(_url + "wert"));
            Assert.Equal("Bonn äö", (await RestClient.GetAsync<Anfrage>(_url + "wert")).Name);

            var antwort = RestClient.Post<Anfrage>(_url + "echo", new Anfrage { Name = "x", Zahl = 7 });
            Assert.Equal(7, antwort.Zahl);
            Assert.Equal("POST", _letzteMethode);
            Assert.Equal("y", (await RestClient.PostAsync<Anfrage>(_url + "echo", new Anfrage { Name = "y" })).Name);

            await RestClient.PostWithoutAnswerAsync(_url + "echo", new Anfrage { Name = "ohne" });
            // This call yields no response data, so the body recorded by the listener is checked
            // instead.
            Assert.Equal("ohne", JsonConvert.DeserializeObject<Anfrage>(_letzterBody).Name);
        }

        [Fact]
        public async Task Fehler_WirdProtokolliertUndWeitergereicht()
        {
            string gemeldet = null;
            // Only entries naming `/fehlt` count, so log output from other tests is ignored.
            Logger.OnNewLogEntryEventHandler h = i => { if (i.Msg.Contains("/fehlt")) gemeldet = i.Msg; };
            Logger.OnNewLogEntry += h;
            try
            {
                Assert.Throws<WebException>(() => RestClient.Get<Anfrage>(_url + "fehlt"));
                await Assert.ThrowsAsync<WebException>(() => RestClient.PostAsync<Anfrage>(_url + "fehlt", new Anfrage()));
                using (var wc = new WebClientEx())
                {
                    Assert.Throws<WebException>(() => wc.DownloadString(_url + "fehlt"));
                    Assert.Equal("404 Not Found", wc.StatusCodeAndDescription());
                }
                // Polls up to 50 times at 100 ms, in case the log entry arrives after the failing
                // calls have returned.
                for (int i = 0; i < 50 && gemeldet == null; i++) await Task.Delay(100);
                Assert.StartsWith("Fehler bei", gemeldet);
            }
            finally
            {
                Logger.OnNewLogEntry -= h;
            }
        }

        [Fact]
        public void Proxy_WirdAngewendet()
        {
            // Ein Proxy auf 127.0.0.1 bekommt die Anfrage mit der vollen Adresse und antwortet selbst.
            var proxy = new TcpListener(IPAddress.Loopback, 0);
            proxy.Start();
            string anfrageZeile = null;
            var t = Task.Run(() =>
            {
                using (var cli = proxy.AcceptTcpClient())
                {
                    var s = cli.GetStream();
                    var rd = new StreamReader(s, Encoding.ASCII);
                    // Keeps the request line, then reads header lines until the blank line that
                    // ends the headers.
                    anfrageZeile = rd.ReadLine();
                    while (!string.IsNullOrEmpty(rd.ReadLine())) { }
                    // Content-Length 5 matches the body "proxy", and `Connection: close` ends the
                    // exchange after this single reply.
                    byte[] b = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK\r\nContent-Length: 5\r\nConnection: close\r\n\r\nproxy");
                    s.Write(b, 0, b.Length);
                }
            });
            RestClient.SetProxySettings(false, "127.0.0.1", ((IPEndPoint)proxy.LocalEndpoint).Port, false, null, null);
            // The host is never contacted directly; getting "proxy" back shows that the request
            // went through the configured proxy.
            Assert.Equal("proxy", RestClient.GetRaw("http://formulare.example/wert"));
            t.Wait(5000);
            proxy.Stop();
            // A request sent to a proxy carries the full absolute URL in its request line, not
            // just the path.
            Assert.StartsWith("GET http://formulare.example/wert", anfrageZeile);

            // After clearing the proxy, a direct call reaches the local listener again.
            RestClient.SetProxySettings(false, null, null, false, null, null);
            Assert.Contains("42", RestClient.GetRaw(_url + "wert"));
        }
    }
}
