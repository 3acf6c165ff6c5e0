/*
 * Resolves otherUrl against a base with System.Uri rules: a base path a/b plus c yields a/c, and
 * an absolute otherUrl replaces the base.
 */
using System;

namespace PELVILIN.Common.Utils
{
    public class GeneralWebUtil
    {
        public static string CombineUrl(string baseUrl, string otherUrl)
        {
            var _baseUri = new Uri(baseUrl);
            var _newUri = new Uri(_baseUri, otherUrl);
            return _newUri.ToString();
        }

        public static string CombineUrl(Uri baseUrl, string otherUrl)
        {
            var _newUri = new Uri(baseUrl, otherUrl);
            return _newUri.ToString();
        }
    }
}
