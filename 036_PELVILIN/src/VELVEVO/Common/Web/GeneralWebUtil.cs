/*
 * Static helpers for URLs and links. They encode URLs, split a URL into its scheme-host-port base
 * and the rest, combine URLs through System.Uri, append query parameters and build HTML anchor
 * tags with encoded attributes and text. GetRelativeUrl depends on GetBaseURL, which depends on
 * IsAbsoluteUrl and IsNormalPort.
 */
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System;
using System.IO.Compression;
using System.Web;


namespace VELVEVO.Common.Web
{
    public static class GeneralWebUtil
    {
        public static string EncodeURL(string plainURL)
        {
            return HttpUtility.UrlEncode(plainURL);
        }

        public static string DecodeURL(string encodedURL)
        {
            return HttpUtility.UrlDecode(encodedURL);
        }

        /// <summary>
        /// Only a case-insensitive prefix test on "http", which covers both http and https; the
        /// text is not parsed.
        /// </summary>
        public static bool IsAbsoluteUrl(string url)
        {
            return url.ToLower().StartsWith("http");
        }
        public static bool IsNormalPort(Uri url)
        {
            return url.Port == WebConstants.WEB_URL_PORT || url.Port == WebConstants.WEB_URL_SECURE_PORT;
        }

        public static string GetBaseURL(string fullUrl)
        {
            if (IsAbsoluteUrl(fullUrl))
            {
                try
                {
                    Uri baseUri = new Uri(fullUrl);
                    if (baseUri != null)
                    {
                        if (IsNormalPort(baseUri))
                            return string.Format("{0}://{1}", baseUri.Scheme, baseUri.Host);
                        else
                            return string.Format("{0}://{1}:{2}", baseUri.Scheme, baseUri.Host, baseUri.Port);
                    }
                }
                catch { }
            }
            return null;
        }

        public static string CombineUrl(string baseUrl, string otherUrl)
        {
            return new Uri(new Uri(baseUrl), otherUrl).ToString();
        }
        public static string CombineUrl(Uri baseUrl, string otherUrl)
        {
            return new Uri(baseUrl, otherUrl).ToString();
        }

        public static string GetRelativeUrl(string fullUrl)
        {
            if (IsAbsoluteUrl(fullUrl))
            {
                string baseUrl = GetBaseURL(fullUrl);
                if (baseUrl.RealString())
                {
                    return fullUrl.Replace(baseUrl, "");
                }
            }
            return fullUrl;
        }

        public static bool HasQueryString(string url)
        {
            return StringUtil.StringContains(url, "?", PartialStringOption.Any);
        }
        /// <summary>
        /// Only value is URL-encoded, so ("/p", "a", "x y") gives "/p?a=x+y"; "&amp;" is used once
        /// a '?' is present.
        /// </summary>
        public static string AddQueryString(string url, string name, string value)
        {
            string urlValue = HttpUtility.UrlEncode(value);
            if (HasQueryString(url))
            {
                return url + "&" + name + "=" + urlValue;
            }
            else
            {
                return url + "?" + name + "=" + urlValue;
            }

        }
        /// <summary>
        /// Returns the text after the first '?', without the '?' itself, or an empty string when
        /// there is none.
        /// </summary>
        public static string GetQueryString(string url)
        {
            int index = url.IndexOf('?');
            if (index > -1)
            {
                return url.Substring(index + 1);
            }
            return string.Empty;
        }

        /// <summary>
        /// Blank text falls back to the URL; url and style are attribute-encoded and text is
        /// HTML-encoded.
        /// </summary>
        public static string FormatURL(string url, string text = null, string style = null)
        {
            if (string.IsNullOrWhiteSpace(text))
                text = url;

            if (string.IsNullOrWhiteSpace(style))
                return string.Format("<a href=\"{0}\">{1}</a>", HttpUtility.HtmlAttributeEncode(url), HttpUtility.HtmlEncode(text));
            else
                return string.Format("<a style=\"{0}\" href=\"{1}\">{2}</a>", HttpUtility.HtmlAttributeEncode(style), HttpUtility.HtmlAttributeEncode(url), HttpUtility.HtmlEncode(text));
        }

        public static string FormatEmailURL(string email, string text = null, string style = null)
        {
            if (string.IsNullOrWhiteSpace(text))
                text = email;

            if (string.IsNullOrEmpty(style))
                return string.Format("<a href=\"mailto:{0}\">{1}</a>", HttpUtility.HtmlAttributeEncode(email), HttpUtility.HtmlEncode(text));
            else
                return string.Format("<a href=\"mailto:{0}\" style=\"{1}\">{2}</a>", HttpUtility.HtmlAttributeEncode(email), HttpUtility.HtmlAttributeEncode(style), HttpUtility.HtmlEncode(text));
        }
    }
}
