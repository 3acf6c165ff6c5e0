namespace ZenveFen.Objects
{
    // What a link names: the shared file to open and the access token that opens it
    internal class OpenFileInfo
    {
        internal string FileId { get; set; }
        internal string AccessToken { get; set; }

        // Returns null when the link lacks the file or the token
        internal static OpenFileInfo CreateFromUri(string uri)
        {
            OpenFileInfo ofi = new OpenFileInfo();
            foreach (NameValuePair item in ICHelper.ParseGrabCADURL(uri).List)
            {
                if (item.Name == "fileId") ofi.FileId = item.Value;
                if (item.Name == "accessToken") ofi.AccessToken = item.Value;
            }
            if (string.IsNullOrEmpty(ofi.FileId) || string.IsNullOrEmpty(ofi.AccessToken))
            {
                return null;
            }
            return ofi;
        }
    }
}
