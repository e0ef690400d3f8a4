/*
 * Serves fake licence API answers over HTTP on loopback. It picks a free port, starts an
 * HttpListener there and publishes its URL in SATTY_API_URL, the variable the client is expected
 * to read. A background loop answers each request with the status and body set for its path
 * through Answer, or a 404 JSON body otherwise, and records what it received. Dispose clears the
 * variable and closes the listener, which ends the loop.
 */
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;

namespace VALRITOSatty.Tests
{
    /// <summary>A listener on loopback that answers the licence API paths a test sets, and points the client at itself.</summary>
    public sealed class FakeSattyApi : IDisposable
    {
        private readonly HttpListener _listener = new HttpListener();
        /// <summary>
        /// Answer is called from the test thread while Serve reads on a pool thread, hence the
        /// concurrent dictionary.
        /// </summary>
        private readonly ConcurrentDictionary<string, (int Status, string Body)> _answers = new ConcurrentDictionary<string, (int, string)>();
        /// <summary>
        /// Holds the query string plus the body of the latest request to each path; a later call to
        /// the same path overwrites it.
        /// </summary>
        public ConcurrentDictionary<string, string> Received { get; } = new ConcurrentDictionary<string, string>();

        public FakeSattyApi()
        {
            // Binding to port 0 makes the OS assign a free port, which is then released so the
            // HttpListener can take it.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            Url = $"http://127.0.0.1:{port}";
            _listener.Prefixes.Add(Url + "/");
            _listener.Start();
            Environment.SetEnvironmentVariable("SATTY_API_URL", Url);
            // The loop is deliberately not awaited; it runs until Dispose stops the listener.
            Task.Run(Serve);
        }

        public string Url { get; }

        public void Answer(string path, int status, string body) => _answers[path] = (status, body);

        private async Task Serve()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext ctx;
                // Closing the listener makes GetContextAsync throw, which is the loop's exit path.
                try { ctx = await _listener.GetContextAsync(); } catch { return; }
                string path = ctx.Request.Url.AbsolutePath;
                using (var reader = new StreamReader(ctx.Request.InputStream))
                    Received[path] = ctx.Request.Url.Query + reader.ReadToEnd();
                (int Status, string Body) answer = _answers.TryGetValue(path, out var a) ? a : (404, "{\"message\":\"not found\"}");
                byte[] bytes = Encoding.UTF8.GetBytes(answer.Body);
                ctx.Response.StatusCode = answer.Status;
                ctx.Response.ContentType = "application/json";
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                // Closing the response sends it to the client.
                ctx.Response.Close();
            }
        }

        public void Dispose()
        {
            // The variable is process-wide, so it is cleared before the next test creates its own
            // server.
            Environment.SetEnvironmentVariable("SATTY_API_URL", null);
            _listener.Close();
        }
    }
}
