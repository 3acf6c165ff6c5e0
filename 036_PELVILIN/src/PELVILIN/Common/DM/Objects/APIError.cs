/*
 * Public fields describing an error reply; status is nullable, so it may be absent.
 */
namespace PELVILIN.Common.DM.Objects
{
    public class APIError
    {
        public string type;
        public string title;
        public int? status;
        public string detail;
        public string traceId;
    }
}
