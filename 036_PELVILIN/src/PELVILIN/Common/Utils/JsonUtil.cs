/*
 * Wraps Newtonsoft.Json with default serializer settings, turning objects into a JSON stream or
 * string and JSON text or streams back into objects, with ProcessResult shortcuts. Null or
 * unreadable input gives null or default(T) instead of an exception.
 */
using VELVEVO.Common.Utils;
using VELVEVO.Common.Objects;
using Newtonsoft.Json;
using System.IO;
using System.Text;

namespace PELVILIN.Common.Utils
{
    public static class JsonUtil
    {
        #region Public Methods
        public static Stream FromObjectToStream(object obj)
        {
            if (obj != null)
            {
                MemoryStream mStream = new MemoryStream();
                // The final true (leaveOpen) keeps mStream open when the writer is disposed on
                // return; without it the caller would get a closed stream.
                using (StreamWriter streamWriter = new StreamWriter(mStream, Encoding.UTF8, 1024 * 4, true))
                {
                    using (JsonTextWriter jsonWriter = new JsonTextWriter(streamWriter))
                    {
                        JsonSerializer jsonSerializer = new JsonSerializer();
                        jsonSerializer.Serialize(jsonWriter, obj);
                        streamWriter.Flush();

                        // Rewinding lets the caller read the JSON from the start; the caller owns
                        // and disposes the returned MemoryStream.
                        mStream.Seek(0, System.IO.SeekOrigin.Begin);
                        return mStream;
                    }
                }
            }
            return null;
        }

        public static string FromObjectToString(object obj)
        {
            if (obj != null)
            {
                string json = JsonConvert.SerializeObject(obj);
                return json;
            }
            return null;
        }

        public static ProcessResult GetProcessResultFromJson(string jsonText)
        {
            // Text that StringUtil.RealString rejects gives null instead of a parse error.
            if (StringUtil.RealString(jsonText))
            {
                return JsonConvert.DeserializeObject<ProcessResult>(jsonText);
            }
            return null;
        }

        public static ProcessResult GetProcessResultFromJson(Stream jsonStream)
        {
            if (jsonStream != null && jsonStream.CanRead)
            {
                return GetObjectFormStream<ProcessResult>(jsonStream);
            }
            return null;
        }

        public static T GetObjectFormStream<T>(Stream stream)
        {
            if (stream != null && stream.CanRead)
            { 
                // Disposing the reader also closes the stream passed in, so it cannot be read
                // again after this call.
                using (StreamReader sr = new StreamReader(stream))
                {
                    using (JsonTextReader jReader = new JsonTextReader(sr))
                    {
                        JsonSerializer jSerializer = new JsonSerializer();
                        T result = jSerializer.Deserialize<T>(jReader);
                        return result;
                    }
                }
            }
            // default(T) is null for reference types and zero or false for value types.
            return default(T);
        }

        public static T GetObjectFromJson<T>(string jsonText)
        {
            if (StringUtil.RealString(jsonText))
            {
                return JsonConvert.DeserializeObject<T>(jsonText);
            }
            return default(T);
        }

        #endregion
    }
}
