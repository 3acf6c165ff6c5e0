// Stand-in for the XML HTTP request object (ProgId Microsoft.XMLHTTP). The activation wizard (015) only
// creates it to learn whether Internet activation can be offered; the post itself goes through
// HttpWebRequest. So it is creatable and has no members.
using System.Runtime.InteropServices;

namespace XMLHTTP
{
    [ProgId("Microsoft.XMLHTTP")]
    public class XMLHTTPRequest
    {
    }
}
