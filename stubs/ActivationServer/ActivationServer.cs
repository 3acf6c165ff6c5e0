// Stand-in for the product activation server that the activation wizard (015) posts its XML application
// to: a small HttpListener server on 127.0.0.1 that activates nothing. Every post is answered with the
// wizard's error reply, "E_FAIL:" and the reason, which the wizard shows; no licence file is ever sent.
// Start: mono bin/ActivationServer.exe [port]   (port 8015 unless given); tests use the class.
using System;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;

namespace ActivationServer
{
    public class ActivationServer
    {
        readonly HttpListener m_listener = new HttpListener();

        public ActivationServer(int port)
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
                string application = new StreamReader(context.Request.InputStream, Encoding.ASCII).ReadToEnd();
                string serial = Regex.Match(application, "<serial>(.*?)</serial>").Groups[1].Value;
                Console.WriteLine(context.Request.HttpMethod + " " + context.Request.Url.AbsolutePath + " serial '" + serial + "' -> refused");
                byte[] body = Encoding.ASCII.GetBytes("E_FAIL:The activation server refuses the activation of serial '" + serial + "': it activates no licence.");
                response.ContentType = "text/plain";
                response.OutputStream.Write(body, 0, body.Length);
            }
        }

        static void Main(string[] args)
        {
            ActivationServer server = new ActivationServer(args.Length > 0 ? int.Parse(args[0]) : 8015);
            server.Start();
            Console.WriteLine("Refusing every activation at " + server.Url + " (Ctrl+C stops)");
            System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite);
        }
    }
}
