/*
 * Stands in for the licence service in tests. The constructor picks a free loopback port, starts
 * an HttpListener on it and launches a background loop that handles one request at a time. Each
 * request's method, path, headers and body are added to Requests under a lock. The reply body
 * comes from the path-to-answer function given at construction and is always sent as JSON. Dispose
 * closes the listener, which ends the loop.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;

namespace license_library.standard.tests
{
    /// <summary>An HTTP listener on a free 127.0.0.1 port that records each request and answers it.</summary>
    sealed class FakeService : IDisposable
    {
        /// <summary>
        /// Headers is the listener's own collection, cast so tests can index it by name.
        /// </summary>
        public record Request(string Method, string Path, WebHeaderCollection Headers, string Body);

        readonly HttpListener listener = new HttpListener();
        readonly Func<string, string> answerForPath;
        public readonly List<Request> Requests = new List<Request>();
        public string Url { get; }

        public FakeService(Func<string, string> answerForPath)
        {
            this.answerForPath = answerForPath;
            // Binding port 0 makes the operating system pick a free port. The probe is then
            // stopped so that HttpListener can bind the same port.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            Url = $"http://127.0.0.1:{((IPEndPoint)probe.LocalEndpoint).Port}";
            probe.Stop();
            listener.Prefixes.Add(Url + "/");
            listener.Start();
            Task.Run(Serve);
        }

        async Task Serve()
        {
            while (true)
            {
                HttpListenerContext context;
                // Any exception ends the loop quietly, including the one raised once Dispose has
                // closed the listener.
                try { context = await listener.GetContextAsync(); } catch (Exception) { return; }
                var request = context.Request;
                var body = new StreamReader(request.InputStream).ReadToEnd();
                // Tests read Requests from their own thread while this loop appends to it.
                lock (Requests) Requests.Add(new Request(request.HttpMethod, request.Url.AbsolutePath, (WebHeaderCollection)request.Headers, body));
                var answer = Encoding.UTF8.GetBytes(answerForPath(request.Url.AbsolutePath));
                context.Response.ContentType = "application/json";
                context.Response.OutputStream.Write(answer, 0, answer.Length);
                // Closing the response is what sends it to the client.
                context.Response.Close();
            }
        }

        public void Dispose() => listener.Close();
    }
}
