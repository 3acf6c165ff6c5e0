// Stand-in for the MAPI messaging objects (ProgId MAPI.Session) that the activation wizard (015) sends
// its e-mail with. No mail client (MAPI profile) is set up on these machines, so it sends nothing: the
// logon fails as it does there, and so does everything that needs a logged-on session.
using System.Runtime.InteropServices;

namespace MAPI
{
    static class NoMailClient
    {
        const int MAPI_E_LOGON_FAILED = unchecked((int)0x80040111);
        const int MAPI_E_NOT_INITIALIZED = unchecked((int)0x80040605);

        public static COMException LogonFailed() =>
            new COMException("MAPI logon failed: no mail client (MAPI profile) is set up on this machine.", MAPI_E_LOGON_FAILED);

        public static COMException NotLoggedOn() =>
            new COMException("No MAPI session is logged on.", MAPI_E_NOT_INITIALIZED);
    }

    [ProgId("MAPI.Session")]
    public class Session
    {
        public void Logon() => throw NoMailClient.LogonFailed();

        public void Logoff() { }

        /// <summary>The outbox folder of the logged-on session.</summary>
        public object Outbox => throw NoMailClient.NotLoggedOn();
    }

    public class Message
    {
        public string Subject { get; set; }
        public string Text { get; set; }
        public string Type { get; set; }
        public object Recipients => throw NoMailClient.NotLoggedOn();
        public void Send(object SaveCopy = null, object ShowDialog = null) => throw NoMailClient.NotLoggedOn();
    }

    public class Recipient
    {
        public string Address { get; set; }
        public void Resolve() => throw NoMailClient.NotLoggedOn();
    }
}
