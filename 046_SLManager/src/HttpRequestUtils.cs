using System;
using System.IO;
using System.Net;
using System.Text;
using Newtonsoft.Json;
using PELVILIN.Common.Utils;
using VELVEVO.Common.Web;

namespace SLManager
{
    /// <summary>
    /// The calls to the online licence server. Each posts the request as JSON to BaseURL + the operation's
    /// name. A 200 answer gives Success and the JSON text; any other answer gives the detail of its error
    /// body (or the status name) as Message; no answer at all gives null.
    /// </summary>
    internal static class HttpRequestUtils
    {
        internal static string BaseURL { get; set; }

        internal static APIResult Register(LicenseRequest request)
        {
            return PostRequest("Register", request);
        }

        internal static APIResult UpdateLicenseInfos(LicenseRequest request)
        {
            return PostRequest("UpdateLicenseInfos", request);
        }

        internal static APIResult CheckLicense(LicenseRequest request)
        {
            return PostRequest("CheckLicense", request);
        }

        internal static APIResult CheckOutLicense(LicenseRequest request)
        {
            return PostRequest("CheckOutLicense", request);
        }

        internal static APIResult CheckInLicense(LicenseRequest request)
        {
            return PostRequest("CheckInLicense", request);
        }

        internal static APIResult ReleaseLicense(LicenseRequest request)
        {
            return PostRequest("ReleaseLicense", request);
        }

        internal static T GetObjectFromJson<T>(string jsonText)
        {
            return JsonUtil.GetObjectFromJson<T>(jsonText);
        }

        private static APIResult PostRequest(string operation, LicenseRequest request)
        {
            try
            {
                HttpWebRequest web = (HttpWebRequest)WebRequest.Create(BaseURL.TrimEnd('/') + "/" + operation);
                web.Method = "POST";
                web.ContentType = "application/json";
                byte[] body = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(request));
                using (Stream stream = web.GetRequestStream())
                {
                    stream.Write(body, 0, body.Length);
                }
                using (HttpWebResponse response = (HttpWebResponse)web.GetResponse())
                {
                    return new APIResult { Success = (response.StatusCode == HttpStatusCode.OK), JsonText = ReadText(response) };
                }
            }
            catch (WebException exp) when (exp.Response is HttpWebResponse)
            {
                using (HttpWebResponse response = (HttpWebResponse)exp.Response)
                {
                    APIError error = null;
                    try
                    {
                        error = GetObjectFromJson<APIError>(ReadText(response));
                    }
                    catch (Exception) { } // not an error body: the status name is the message
                    return new APIResult
                    {
                        Success = false,
                        Message = string.IsNullOrEmpty(error?.detail) ? response.StatusCode.ToString() : error.detail
                    };
                }
            }
            catch (Exception)
            {
                return null;
            }
        }

        private static string ReadText(HttpWebResponse response)
        {
            using (StreamReader reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
            {
                return reader.ReadToEnd();
            }
        }
    }
}
