// Stand-in for the online licence server that 046_SLManager asks (register, licence list, check out, check
// in, release): a small HttpListener server on 127.0.0.1 that grants nothing. Every request gets
// 403 Forbidden with an error body {"title","status","detail"}; the client shows the detail.
// Start: mono bin/LicenseServer.exe [port]   (port 8046 unless given); tests use the class.
using System;
using System.Net;
using System.Text;
using Newtonsoft.Json;

namespace LicenseServer
{
    public class LicenseServer
    {
        readonly HttpListener m_listener = new HttpListener();

        public LicenseServer(int port)
        {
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
                string operation = context.Request.Url.AbsolutePath.Trim('/');
                Console.WriteLine(context.Request.HttpMethod + " /" + operation + " -> 403");
                byte[] body = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(new
                {
                    title = "Forbidden",
                    status = 403,
                    detail = "The license server refuses " + operation + ": it grants no license."
                }));
                response.StatusCode = 403;
                response.ContentType = "application/json";
                response.OutputStream.Write(body, 0, body.Length);
            }
        }

        static void Main(string[] args)
        {
            LicenseServer server = new LicenseServer(args.Length > 0 ? int.Parse(args[0]) : 8046);
            server.Start();
            Console.WriteLine("Refusing every licence operation at " + server.Url + " (Ctrl+C stops)");
            System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite);
        }
    }
}
