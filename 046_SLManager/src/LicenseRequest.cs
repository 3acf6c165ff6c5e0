using PELVILIN.Core.Objects;

namespace SLManager
{
    /// <summary>
    /// What each call to the online licence server sends (as JSON).
    /// </summary>
    public class LicenseRequest
    {
        public string UserName { get; set; }

        public string AccessToken { get; set; }

        public string DeviceName { get; set; }

        public LicenseOperationType OperationType { get; set; }

        public int OperationDays { get; set; }

        public string LicenseName { get; set; }

        public int LicenseVersion { get; set; }
    }
}
