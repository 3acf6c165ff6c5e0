/*
 * Thin wrappers over HttpWebRequest send a string body and read the reply, and helpers build
 * URL-encoded query strings or form bodies and test reply text for status prefixes.
 * ProcessWebRequest and ProcessWebRequestStream create a POST request, write the body and read the
 * response, in that order. Callers building a request by hand must set headers and content type
 * before AddRequestStream, since HttpWebRequest rejects header changes once the request stream is
 * open. They then finish with ProcessRequest or ProcessRequestStream, which send the request.
 */
using System;
using System.Net;
using System.IO;
using System.Web;
using System.Text;

using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;

namespace VELVEVO.Common.Web
{
    public static class WebRequestUtil
    {
        public const string REQUEST_METHOD_POST = "POST" ;
        public const string REQUEST_METHOD_GET = "GET" ;
        public const string REQUEST_METHOD_PUT = "PUT" ;
        public const string REQUEST_METHOD_DELETE = "DELETE";

        /// <summary>
        /// Sends body as a POST to url and returns the whole response text; a non-success HTTP
        /// status surfaces as a WebException from GetResponse rather than as an empty string.
        /// </summary>
        public static string ProcessWebRequest( string url, string body )
        {
            HttpWebRequest myReq = CreateHttpWebRequest(url, REQUEST_METHOD_POST) ;

            if (myReq != null )
            {
                AddRequestStream(myReq, body) ;

                return ProcessRequest(myReq) ;
            }
            else
            {
                return string.Empty ;
            }
        }

        /// <summary>
        /// Sends the same POST as ProcessWebRequest, but returns the response copied into a
        /// MemoryStream that the caller owns and should dispose.
        /// </summary>
        public static Stream ProcessWebRequestStream(string url, string body)
        {
            Stream myStream = null ;

            HttpWebRequest myReq = CreateHttpWebRequest(url, REQUEST_METHOD_POST) ;

            if (myReq != null )
            {
                AddRequestStream(myReq, body) ;

                myStream = ProcessRequestStream(myReq) ;
            }

            return myStream ;
        }

        /// <summary>
        /// WebRequest.Create picks the request type from the URL scheme, so the cast only succeeds
        /// for http and https URLs.
        /// </summary>
        public static HttpWebRequest CreateHttpWebRequest(string url, string method = REQUEST_METHOD_POST )
        {
            // Create a request using a URL that can receive a post.
             HttpWebRequest myReq = (HttpWebRequest)WebRequest.Create(url);

             myReq.Method = method ;

            return myReq ;
        }

        /// <summary>
        /// Add stream data to be sent to web server...
        /// </summary>
        public static void AddRequestStream(HttpWebRequest myReq, string requestContent)
        {
            // Opening the request stream fixes the method and headers, so this call must come
            // after AddHeader and SetRequestContentType and before ProcessRequest.
            DataUtil.StringToStream(myReq.GetRequestStream(), requestContent);
        }


        public static void AddHeader(HttpWebRequest myReq, string name, string value)
        {
            myReq.Headers.Add(name, value);
        }

        public static void SetRequestContentType(HttpWebRequest myReq, string contentType)
        {
            myReq.ContentType = contentType;
        }

        public static string ProcessRequest( HttpWebRequest myReq )
        {
            // GetResponse sends the request, and both using blocks dispose the response and its
            // stream once the text has been read.
            using (HttpWebResponse myResp = (HttpWebResponse)myReq.GetResponse())
            {
                using (Stream responseStream = myResp.GetResponseStream())
                {
                    return DataUtil.StreamToString(responseStream);
                }
            }
        }

        public static Stream ProcessRequestStream(HttpWebRequest myReq )
        {
            using (HttpWebResponse myResp = (HttpWebResponse)myReq.GetResponse())
            {
                using (Stream responseStream = myResp.GetResponseStream())
                {
                    // Copying into memory keeps the data usable after the using blocks dispose the
                    // network stream and the response.
                    MemoryStream myStream = new MemoryStream();
                    DataUtil.CopyStream(responseStream, myStream);

                    return myStream;
                }
            }
        }


        /// <summary>
        /// Names are appended unencoded and only values pass through UrlEncode; e.g. pairs a=1 and
        /// b="x y" give "?a=1&amp;b=x+y", and a null or empty list gives an empty string.
        /// </summary>
        public static string BuildQueryString( NameValuePairList list )
        {
            StringBuilder sb = new StringBuilder() ;

            if ( list != null && list.Count > 0 )
            {
                bool start = true ;
                foreach (NameValuePair pair in list.List )
                {
                    sb.Append( GetQueryString( pair.Name, pair.Value, start));
                    start = false ;
                }
            }

            return sb.ToString() ;
        }

        /// <summary>
        /// Joins pairs the same way as BuildQueryString but without the leading '?', giving a body
        /// such as "a=1&amp;b=x+y".
        /// </summary>
        public static string BuildPostFormData(NameValuePairList list)
        {
            StringBuilder sb = new StringBuilder();

            if (list != null && list.Count > 0)
            {
                bool start = true;
                foreach (NameValuePair pair in list.List)
                {
                    sb.Append(GetPostFormData(pair.Name, pair.Value, start));
                    start = false;
                }
            }

            return sb.ToString();
        }

        /// <summary>
        /// start chooses the separator: '?' for the first pair of a query, '&amp;' for every later
        /// one.
        /// </summary>
        public static string GetQueryString(string queryName, string queryValue, bool start)
        {
            string queryString = string.Empty;

            // append query
            if ( start )
            {
                queryString = "?" + queryName + "=" + HttpUtility.UrlEncode(queryValue);
            }
            else
            {
                queryString = "&" + queryName + "=" + HttpUtility.UrlEncode(queryValue);
            }

            return queryString ;
        }

        public static string GetPostFormData(string fieldName, string fieldValue, bool start)
        {
            string queryString = string.Empty;

            // append query
            if (start)
            {
                queryString = fieldName + "=" + HttpUtility.UrlEncode(fieldValue);
            }
            else
            {
                queryString = "&" + fieldName + "=" + HttpUtility.UrlEncode(fieldValue);
            }

            return queryString;
        }

        /// <summary>
        /// IndexOf returning 0 means the text begins with the token, so "S_OK: done" matches but
        /// "Result S_OK" does not; a null responseText throws.
        /// </summary>
        public static bool ResponseOK(string responseText)
        {
            // check for response
            if ( responseText.IndexOf("S_OK") == 0 )
            {
                return true ;
            }

            return false ;
        }

        /// <summary>
        /// Applies the same prefix test as ResponseOK, for the E_FAIL token.
        /// </summary>
        public static bool ResponseFailure(string responseText)
        {
            // check for response
            if (responseText.IndexOf("E_FAIL") == 0)
            {
                return true;
            }

            return false;
        }

        public static bool ResponseFile(string responseText)
        {
            // check for response
            if (responseText.IndexOf("FILE") == 0)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Passes the text through StringUtil.RemoveStringBefore with ':' once, and a second time
        /// when withName is true.
        /// </summary>
        public static string GetResponseMessage( string responseText, bool withName = false )
        {
            responseText = StringUtil.RemoveStringBefore(responseText, ":", true);

            if (withName)
            {
                responseText = StringUtil.RemoveStringBefore(responseText, ":", true);
            }

            return responseText;
        }
    }
}
