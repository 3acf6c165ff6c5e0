/*
 * Converts between JSON text or streams and objects with Newtonsoft.Json, including ProcessResult
 * and lists of JODMFolder. Text rejected by StringUtil.RealString, a null reference or an
 * unreadable stream yields null or default(T) without parsing. The ProcessResult stream overload
 * goes through GetObjectFormStream. Serializing gives null for null input, and DMFolderListToJson
 * also does so for an empty list.
 */
using System;
using System.Collections.Generic;
using PELVILIN.Common.DM.Objects;

namespace PELVILIN.Common.DM.Utils
{
    using VELVEVO.Common.Objects;
    using Newtonsoft.Json;
    using System;
    using System.Collections.Generic;
    using System.IO;

    public static class JsonUtil
    {
        /// <summary>
        /// Malformed JSON still throws from JsonConvert; only text rejected by
        /// StringUtil.RealString short-circuits to null.
        /// </summary>
        public static ProcessResult GetProcessResultFromJson(String jsonText)
        {
            if (VELVEVO.Common.Utils.StringUtil.RealString(jsonText))
            {
                return JsonConvert.DeserializeObject<ProcessResult>(jsonText);
            }
            else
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
                // Disposing these readers also closes the caller's stream, so it cannot be reused
                // after deserializing.
                using (StreamReader sr = new StreamReader(stream))
                using (JsonTextReader reader = new JsonTextReader(sr))
                {
                    var serializer = new JsonSerializer();
                    return serializer.Deserialize<T>(reader);
                }
            }
            else
                return default(T);
        }

        public static T GetObjectFromJson<T>(String jsonText)
        {
            if (VELVEVO.Common.Utils.StringUtil.RealString(jsonText))
            {
                return JsonConvert.DeserializeObject<T>(jsonText);
            }
            else
                return default(T);
        }

        public static Stream FromObjectToStream(Object obj)
        {
            if (obj != null)
            {
                MemoryStream stream = new MemoryStream();

                // Encoding.UTF8 writes a byte-order mark first; the final true keeps the
                // MemoryStream open when the writer is disposed, so the returned stream stays
                // readable.
                using (StreamWriter sw = new StreamWriter(stream, System.Text.Encoding.UTF8, 4096, true))
                using (JsonTextWriter writer = new JsonTextWriter(sw))
                {
                    JsonSerializer serializer = new JsonSerializer();

                    serializer.Serialize(writer, obj);
                    sw.Flush();      // flush into stream
                    // Rewind to position 0 so the caller reads the JSON from the start; the caller
                    // owns the returned stream.
                    stream.Seek(0, SeekOrigin.Begin);
                    return stream;
                }
            }
            else
                return null;
        }

        public static String FromObjectToString(Object obj)
        {
            if (obj != null)
            {
                return JsonConvert.SerializeObject(obj);
            }
            else
                return null;
        }

        public static List<JODMFolder> JsonToDMFolderList(string jsonText)
        {
            if (VELVEVO.Common.Utils.StringUtil.RealString(jsonText))
            {
                return JsonConvert.DeserializeObject<List<JODMFolder>>(jsonText);
            }
            else
                return null;
        }

        public static string DMFolderListToJson(List<JODMFolder> list)
        {
            // An empty list returns null rather than the JSON text [].
            if (list != null && list.Count > 0)
            {
                return JsonConvert.SerializeObject(list);
            }
            else
                return null;
        }
    }
}
