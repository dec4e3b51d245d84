// Stands in for the maker's web server that FENTEDOR.BaseTools talks to (the links of
// BrandInformations, which the FENTEDOR_SERVER environment variable points at this server).
// Loopback only. It answers what the code sends: activation calls are always refused, the update
// check and the offers list come from this server's own data folder, the update's file is served
// from there, and error uploads are accepted. Every request is kept in Requests.
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace FENTEDOR.Stubs
{
    public sealed class LicenseServer : IDisposable
    {
        readonly HttpListener listener = new HttpListener();

        public string Url { get; }
        public string DataFolder { get; }
        /// <summary>The update check's latest version; data/update.txt's when not set.</summary>
        public string LatestVersion { get; set; }
        /// <summary>"METHOD path body" of every request, oldest first.</summary>
        public ConcurrentQueue<string> Requests { get; } = new ConcurrentQueue<string>();
        /// <summary>Told of every request as it comes (the exe prints them).</summary>
        public Action<string> Log { get; set; }

        public LicenseServer(int port = 0, string dataFolder = null)
        {
            if (port == 0)
            {
                var probe = new TcpListener(IPAddress.Loopback, 0);
                probe.Start();
                port = ((IPEndPoint)probe.LocalEndpoint).Port;
                probe.Stop();
            }
            Url = "http://127.0.0.1:" + port;
            DataFolder = dataFolder ?? Path.Combine(Path.GetDirectoryName(typeof(LicenseServer).Assembly.Location), "LicenseServerData");
            listener.Prefixes.Add(Url + "/");
            listener.Start();
            new Thread(Serve) { IsBackground = true }.Start();
        }

        public static void Main(string[] args)
        {
            using (var server = new LicenseServer(args.Length > 0 ? int.Parse(args[0]) : 8080, args.Length > 1 ? args[1] : null))
            {
                server.Log = Console.WriteLine;
                Console.WriteLine("Listening on " + server.Url + " (set FENTEDOR_SERVER=" + server.Url + "); Ctrl+C ends it.");
                Thread.Sleep(Timeout.Infinite);
            }
        }

        void Serve()
        {
            while (listener.IsListening)
            {
                HttpListenerContext context;
                try { context = listener.GetContext(); }
                catch (Exception) { return; }
                ThreadPool.QueueUserWorkItem(_ => Answer(context));
            }
        }

        void Answer(HttpListenerContext context)
        {
            var request = context.Request;
            var response = context.Response;
            try
            {
                string body = new StreamReader(request.InputStream, Encoding.UTF8).ReadToEnd();
                string path = request.Url.AbsolutePath;
                Requests.Enqueue(request.HttpMethod + " " + path + " " + body);
                Log?.Invoke(request.HttpMethod + " " + path + " " + body);
                if (path.StartsWith("/download/"))
                    SendFile(response, Path.Combine(DataFolder, Path.GetFileName(path)));
                else if (path == "/checks2.php")
                    Send(response, 200, UpdateRecord(body));
                else if (path == "/AcError.php")
                    Send(response, 200, "SNError");
                else if (path == "/controllers/postLicense.php")
                    Send(response, 200, "-101");
                else if (path == "/downloads/baseoffers.pdf")
                    Send(response, 200, File.ReadAllText(Path.Combine(DataFolder, "offers.txt")));
                else if (path == "/uploaderr.php")
                    Send(response, 200, "OK");
                else if (request.Headers["SOAPAction"] != null)
                    Send(response, 500, "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body><soap:Fault><faultcode>soap:Client</faultcode><faultstring>Activation refused</faultstring></soap:Fault></soap:Body></soap:Envelope>", "text/xml");
                else if (path == "/")
                    Send(response, 200, "OK");
                else
                    Send(response, 404, "Not found");
            }
            catch (Exception e)
            {
                try { Send(response, 500, e.Message); } catch (Exception) { }
            }
        }

        /// <summary>
        /// The update check sends "checkupdate" + software name + "2022"; the reply is one record
        /// "Update|software|version|release date|changes|link" (data/update.txt: version|date|changes|file).
        /// </summary>
        string UpdateRecord(string body)
        {
            string software = body.StartsWith("checkupdate") && body.EndsWith("2022") ? body.Substring(11, body.Length - 15) : body;
            string[] data = File.ReadAllText(Path.Combine(DataFolder, "update.txt")).Trim().Split('|');
            return string.Join("|", "Update", software, LatestVersion ?? data[0], data[1], data[2], Url + "/download/" + data[3]);
        }

        static void Send(HttpListenerResponse response, int status, string text, string type = "text/plain")
        {
            byte[] bytes = Encoding.UTF8.GetBytes(text);
            response.StatusCode = status;
            response.ContentType = type + "; charset=utf-8";
            response.ContentLength64 = bytes.Length;
            response.OutputStream.Write(bytes, 0, bytes.Length);
            response.Close();
        }

        /// <summary>Sends the file in twenty parts a little apart, so a client sees its progress.</summary>
        static void SendFile(HttpListenerResponse response, string file)
        {
            if (!File.Exists(file)) { Send(response, 404, "Not found"); return; }
            byte[] bytes = File.ReadAllBytes(file);
            response.ContentType = "application/octet-stream";
            response.ContentLength64 = bytes.Length;
            int part = Math.Max(1, bytes.Length / 20);
            for (int offset = 0; offset < bytes.Length; offset += part)
            {
                response.OutputStream.Write(bytes, offset, Math.Min(part, bytes.Length - offset));
                response.OutputStream.Flush();
                Thread.Sleep(50);
            }
            response.Close();
        }

        public void Dispose()
        {
            if (listener.IsListening) listener.Close();
        }
    }
}
