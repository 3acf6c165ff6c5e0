using System;
using System.Collections.Generic;
using System.Data;

namespace SLManager
{
    /// <summary>
    /// The online licence file as GraphICOnline.dll hands it over: a 9020-byte block. Layout by byte offset:
    /// server length 0, server 1-255, user length 256, user 257-356, token length 357, token 358-612, last
    /// access time 613-618, licence count 619, reserved 620-1019, then up to 80 licence records of 100 bytes
    /// (LicenseInfo) from 1020.
    /// </summary>
    class OnlineInfo
    {
        private const int OI_LENGTH_SIZE = (1);
        private const int OI_INDEX_SERVER_SIZE = (0),          OI_LENGTH_SERVER = (255);
        private const int OI_INDEX_USER_SIZE = (OI_INDEX_SERVER_SIZE + OI_LENGTH_SIZE + OI_LENGTH_SERVER),
                                                               OI_LENGTH_USER = (100);
        private const int OI_INDEX_TOKEN_SIZE = (OI_INDEX_USER_SIZE + OI_LENGTH_SIZE + OI_LENGTH_USER),
                                                               OI_LENGTH_TOKEN = (255);
        private const int OI_INDEX_ACCESS_TIME = (OI_INDEX_TOKEN_SIZE + OI_LENGTH_SIZE + OI_LENGTH_TOKEN),
                                                               OI_LENGTH_DATE = (6);
        private const int OI_INDEX_COUNT = (OI_INDEX_ACCESS_TIME + OI_LENGTH_DATE), OI_LENGTH_COUNT = (1);
        private const int OI_INDEX_LICENSES = (1020),          OI_LENGTH_LICENSE = (100), OI_MAX_LICENSES = (80);

        internal string LicenseServer { get; set; }

        internal string UserName { get; set; }

        internal string AccessToken { get; set; }

        internal DateTime LastAccessTime { get; set; }

        internal List<LicenseInfo> Licenses { get; set; }

        internal void FromFile(byte[] file)
        {
            LicenseServer = GetString(file, OI_INDEX_SERVER_SIZE, OI_LENGTH_SERVER);
            UserName = GetString(file, OI_INDEX_USER_SIZE, OI_LENGTH_USER);
            AccessToken = GetString(file, OI_INDEX_TOKEN_SIZE, OI_LENGTH_TOKEN);
            LastAccessTime = SydatoSafeUtils.GetDateTimeFromBytes(file, OI_INDEX_ACCESS_TIME, OI_LENGTH_DATE);

            int count = Math.Min((int)SydatoSafeUtils.GetIntFromBytes(file, OI_INDEX_COUNT, OI_LENGTH_COUNT), OI_MAX_LICENSES);
            Licenses = new List<LicenseInfo>();
            for (int i = 0; i < count; i++)
            {
                byte[] record = new byte[OI_LENGTH_LICENSE];
                Array.Copy(file, OI_INDEX_LICENSES + i * OI_LENGTH_LICENSE, record, 0, OI_LENGTH_LICENSE);
                Licenses.Add(new LicenseInfo(record));
            }
        }

        /// <summary>
        /// Writes everything into the block read from the file; the caller saves it.
        /// </summary>
        internal void UpdateFile(byte[] file)
        {
            SetString(file, OI_INDEX_SERVER_SIZE, LicenseServer, OI_LENGTH_SERVER);
            SetString(file, OI_INDEX_USER_SIZE, UserName, OI_LENGTH_USER);
            SetString(file, OI_INDEX_TOKEN_SIZE, AccessToken, OI_LENGTH_TOKEN);
            Array.Copy(SydatoSafeUtils.GetBytesFromDate(LastAccessTime), 0, file, OI_INDEX_ACCESS_TIME, OI_LENGTH_DATE);

            int count = (Licenses == null) ? 0 : Math.Min(Licenses.Count, OI_MAX_LICENSES);
            file[OI_INDEX_COUNT] = (byte)count;
            for (int i = 0; i < count; i++)
            {
                Array.Copy(Licenses[i].ExportToByteArray(), 0, file, OI_INDEX_LICENSES + i * OI_LENGTH_LICENSE, OI_LENGTH_LICENSE);
            }
        }

        /// <summary>
        /// Names match ignoring case, as in LicenseInfo.UpdateFromServer.
        /// </summary>
        internal LicenseInfo GetLicenseByName(string name)
        {
            if (Licenses != null)
            {
                foreach (LicenseInfo license in Licenses)
                {
                    if (string.Compare(license.Name, name, true) == 0)
                    {
                        return license;
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// One row a licence; the first column is the name that GetSelectedLicense looks up.
        /// </summary>
        internal DataTable ExportLicensesToTable()
        {
            DataTable table = new DataTable();
            foreach (string column in new[] { "Name", "Version", "Expiration Date", "Seats", "Allow Checkout",
                                              "Max Checkout Days", "Status", "End Time" })
            {
                table.Columns.Add(column);
            }
            foreach (LicenseInfo license in Licenses)
            {
                table.Rows.Add(license.Name, license.Version, OnlineUtils.FormatDate(license.ExpirationDate),
                    license.Seats, OnlineUtils.FormatBoolean(license.AllowCheckout), license.MaxCheckoutDays,
                    license.StatusName, OnlineUtils.FormatLongDate(license.EndTime));
            }
            return table;
        }

        private static string GetString(byte[] file, int index, int maxLength)
        {
            int length = Math.Min((int)SydatoSafeUtils.GetIntFromBytes(file, index, OI_LENGTH_SIZE), maxLength);
            return SydatoSafeUtils.GetASCIIStringFromBytes(file, index + OI_LENGTH_SIZE, length);
        }

        private static void SetString(byte[] file, int index, string text, int maxLength)
        {
            Array.Clear(file, index, OI_LENGTH_SIZE + maxLength);
            byte[] bytes = SydatoSafeUtils.GetBytesFromString(text, maxLength, OI_LENGTH_SIZE);
            Array.Copy(bytes, 0, file, index, bytes.Length);
        }
    }
}
