/*
 * Fetches a file's details and contents from the file-sharing web service, authorising each
 * request with a bearer token. Both methods build the address through GetRequestUrl and get a
 * fresh client from CreateClient; GetFileInfo supplies the id and name that DownloadFile needs. A
 * WebException is logged and turned into null or an empty string, while other exceptions reach the
 * caller.
 */
using System;
using System.Configuration;
using System.IO;
using System.Net;
using Newtonsoft.Json;
using ZenveFen.Objects;

namespace ZenveFen
{
    // Calls to the file-sharing web service, at the address of the appSetting FileShareServiceUrl
    internal class GrabCADUtil
    {
        /// <summary>
        /// Read once, on first use of the class; later changes to the setting are not seen.
        /// </summary>
        internal static string ServiceUrl = ConfigurationManager.AppSettings["FileShareServiceUrl"];

        // Returns the file's information, or null when the service refuses it
        internal static Objects.FileInfo GetFileInfo(OpenFileInfo ofi)
        {
            try
            {
                string json = CreateClient(ofi.AccessToken).DownloadString(GetRequestUrl(RequestType.File, ofi.FileId));
                return JsonConvert.DeserializeObject<Objects.FileInfo>(json);
            }
            catch (WebException ex)
            {
                ICHelper.LogErrorMessage("Error in GetFileInfo, message = " + ex.Message);
                return null;
            }
        }

        // Downloads the file into the folder; returns its path, or an empty string on failure
        internal static string DownloadFile(Objects.FileInfo fi, string accessToken, string folder)
        {
            try
            {
                byte[] contents = CreateClient(accessToken).DownloadData(GetRequestUrl(RequestType.Download, fi.Id));
                string path = Path.Combine(folder, fi.Name);
                return ICHelper.WriteBinaryFile(path, contents) ? path : string.Empty;
            }
            catch (WebException ex)
            {
                ICHelper.LogErrorMessage("Error in DownloadFile, message = " + ex.Message);
                return string.Empty;
            }
        }

        static WebClient CreateClient(string accessToken)
        {
            WebClient client = new WebClient();
            client.Headers[HttpRequestHeader.Authorization] = "Bearer " + accessToken;
            return client;
        }

        static string GetRequestUrl(RequestType type, string fileId)
        {
            // The id is escaped as a single path segment: base "svc/" with id "a b" gives
            // "svc/files/a%20b", and a download adds "/download".
            string url = ServiceUrl.TrimEnd('/') + "/files/" + Uri.EscapeDataString(fileId);
            return type == RequestType.Download ? url + "/download" : url;
        }
    }
}
