// Stand-in for the file-sharing web service that 044_ZenveFen opens links from: a small HttpListener
// server on 127.0.0.1 that shares the files of one folder. A file's id is its name.
//   GET /files/<id>           -> {"id":..,"name":..,"size":..}   (JSON)
//   GET /files/<id>/download  -> the file's bytes
// Each request needs an "Authorization: Bearer <token>" header (any token; there is no sign-in here).
// Start: mono bin/FileShareServer.exe <folder> [port]   (port 8044 unless given); tests use the class.
using System;
using System.IO;
using System.Net;
using System.Text;
using Newtonsoft.Json;

namespace FileShareServer
{
    public class FileShareServer
    {
        readonly HttpListener m_listener = new HttpListener();
        readonly string m_folder;

        public FileShareServer(string folder, int port)
        {
            m_folder = folder;
            Url = "http://127.0.0.1:" + port + "/";
            m_listener.Prefixes.Add(Url);
        }

        public string Url { get; }

        public void Start()
        {
            m_listener.Start();
            m_listener.BeginGetContext(OnRequest, null);
        }

        public void Stop()
        {
            m_listener.Close();
        }

        void OnRequest(IAsyncResult result)
        {
            HttpListenerContext context;
            try
            {
                context = m_listener.EndGetContext(result);
                m_listener.BeginGetContext(OnRequest, null);
            }
            catch (Exception) { return; } // stopped
            using (HttpListenerResponse response = context.Response)
            {
                string[] parts = context.Request.Url.AbsolutePath.Trim('/').Split('/');
                string path = parts.Length > 1 ? Path.Combine(m_folder, Path.GetFileName(Uri.UnescapeDataString(parts[1]))) : "";
                string auth = context.Request.Headers["Authorization"] ?? "";
                Console.WriteLine(context.Request.HttpMethod + " " + context.Request.Url.AbsolutePath);
                if (!auth.StartsWith("Bearer ") || auth.Length == 7)
                    response.StatusCode = 401;
                else if (parts[0] != "files" || parts.Length > 3 || (parts.Length == 3 && parts[2] != "download") || !File.Exists(path))
                    response.StatusCode = 404;
                else
                {
                    byte[] body = parts.Length == 3 ? File.ReadAllBytes(path) : Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(
                        new { id = Path.GetFileName(path), name = Path.GetFileName(path), size = new System.IO.FileInfo(path).Length }));
                    response.ContentType = parts.Length == 3 ? "application/octet-stream" : "application/json";
                    response.OutputStream.Write(body, 0, body.Length);
                }
            }
        }

        static void Main(string[] args)
        {
            FileShareServer server = new FileShareServer(Path.GetFullPath(args[0]), args.Length > 1 ? int.Parse(args[1]) : 8044);
            server.Start();
            Console.WriteLine("Sharing " + args[0] + " at " + server.Url + " (Ctrl+C stops)");
            System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite);
        }
    }
}
