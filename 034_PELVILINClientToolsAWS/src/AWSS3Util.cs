/*
 * Reads, writes, copies and deletes objects in the bucket named by an AWSInfo, each in a blocking
 * and an awaitable form. Every public method builds a new S3 client through GetS3Client from the
 * passed settings and then sends one request for the given key. Errors are not passed on to the
 * caller: an exception is logged with the key and becomes null for reads or false for the other
 * operations. Save, copy and delete also check the response status with SuccessCode and log the
 * formatted code when it is not a success.
 */
using System;
using System.Collections.Generic;

using System.IO;
using System.Net;
using System.Threading.Tasks;

using Amazon;
using Amazon.Runtime;
using Amazon.S3;
using Amazon.S3.Model;
using Amazon.S3.Transfer;

using VELVEVO.Common.Utils;

namespace PELVILIN.Client.Tools.AWS
{
    /// <summary>
    /// S3関連のユーティリティのクラス
    /// </summary>
    public class AWSS3Util
    {
        /// <summary>
        /// AmazonS3Clientを取得する
        /// </summary>
        /// <param name="info">S3情報</param>
        /// <returns></returns>
        public static AmazonS3Client GetS3Client(AWSInfo info)
        {
            // Credentials come from the per-call overload, so the static cache in AWSCoreUtil and
            // SetAWSInfo play no part here.
            AWSCredentials cred = AWSCoreUtil.GetAWSCredentials(info);
            //S3Client
            if (StringUtil.RealString(info.Region))
            {
                // The region is looked up by its system name, for example ap-northeast-1, taken
                // from the Region setting.
                RegionEndpoint region = RegionEndpoint.GetBySystemName(info.Region);

                return new AmazonS3Client(cred, region);
            }
            else
            {
                // Without a usable Region the client is created with no arguments. The SDK then
                // resolves credentials and region from its own default configuration, and the keys
                // in info are ignored.
                return new AmazonS3Client();
            }
        }

        /// <summary>
        /// S3からファイルを読み込む
        /// </summary>
        /// <param name="info">S3情報</param>
        /// <param name="keyName">KEY</param>
        /// <returns></returns>
        public static byte[] ReadFile(AWSInfo info, string keyName)
        {
            try
            {
                AmazonS3Client client = GetS3Client(info);

                GetObjectRequest request = new GetObjectRequest
                {
                    BucketName = info.Bucket,
                    Key = keyName
                };

                // Disposing the response and its stream releases the connection once the body has
                // been copied.
                using (GetObjectResponse response = client.GetObject(request))
                using (Stream responseStream = response.ResponseStream)
                {
                    // The whole object body is buffered in memory and returned as one array, so
                    // object size is limited by available memory.
                    MemoryStream ms = new MemoryStream();
                    responseStream.CopyTo(ms);

                    return ms.ToArray();
                }
            }
            catch (Exception ex)
            {
                // Any exception from client creation, the request or the copy ends here, and the
                // method falls through to return null. Callers must check for null instead of
                // catching.
                LogUtil.LogError(ex, "PELVILIN.Client.Tools.AWS.AWSS3Util.ReadFile(" + keyName + ")");
            }
            return null;
        }

        /// <summary>
        /// S3からファイルを非同期で読み込む
        /// </summary>
        /// <param name="info">S3情報</param>
        /// <param name="keyName">KEY</param>
        /// <returns></returns>
        public async static Task<byte[]> ReadFileAsync(AWSInfo info, string keyName)
        {
            try
            {
                AmazonS3Client client = GetS3Client(info);

                GetObjectRequest request = new GetObjectRequest
                {
                    BucketName = info.Bucket,
                    Key = keyName
                };

                // Follows the same steps as ReadFile, except that the request itself is awaited.
                // The copy into memory then runs synchronously on the body stream.
                using (GetObjectResponse response = await client.GetObjectAsync(request))
                using (Stream responseStream = response.ResponseStream)
                {
                    MemoryStream ms = new MemoryStream();
                    responseStream.CopyTo(ms);

                    return ms.ToArray();
                }
            }
            catch (Exception ex)
            {
                // Failures are logged and produce a null result, so the Task completes normally
                // rather than faulting.
                LogUtil.LogError(ex, "PELVILIN.Client.Tools.AWS.AWSS3Util.ReadFileAsync(" + keyName + ")");
            }
            return null;
        }

        /// <summary>
        /// S3にファイルを保存する
        /// </summary>
        /// <param name="info">S3情報</param>
        /// <param name="keyName">KEY</param>
        /// <param name="content">保存ファイル</param>
        /// <returns></returns>
        public static bool SaveFile(AWSInfo info, string keyName, byte[] content)
        {
            try
            {
                // The whole array is uploaded from memory under the given key with a generic
                // binary content type, replacing any existing object with that key.
                AmazonS3Client client = GetS3Client(info);

                //ファイルをアップロード
                var request = new PutObjectRequest()
                {
                    BucketName = info.Bucket,//バケット名
                    Key = keyName,
                    ContentType = "application/octet-stream",
                    InputStream = new MemoryStream(content),
                };

                // The upload is sent as a single request. Nothing here splits it into parts or
                // retries it.
                PutObjectResponse response = client.PutObject(request);

                // アップロード結果を取得
                bool res = SuccessCode(response.HttpStatusCode);
                // A non-success status is logged in a form such as "403 -- Forbidden" and returned
                // as false without raising an exception.
                if (res == false)
                {
                    LogUtil.WriteLog(GetHttpStatusDescription(response.HttpStatusCode), "AWSS3Util.SaveFile");
                }

                return res;
            }
            catch (Exception ex)
            {
                // A null content array makes the MemoryStream constructor throw, and that case
                // also ends here with a log entry and false.
                LogUtil.LogError(ex, "PELVILIN.Client.Tools.AWS.AWSS3Util.SaveFile(" + keyName + ")");
            }
            return false;
        }

        /// <summary>
        /// S3にファイルを非同期で保存する
        /// </summary>
        /// <param name="info">S3情報</param>
        /// <param name="keyName">KEY</param>
        /// <param name="content">保存ファイル</param>
        /// <returns></returns>
        public async static Task<bool> SaveFileAsync(AWSInfo info, string keyName, byte[] content)
        {
            try
            {
                AmazonS3Client client = GetS3Client(info);

                //ファイルをアップロード
                var request = new PutObjectRequest()
                {
                    BucketName = info.Bucket,//バケット名
                    Key = keyName,
                    ContentType = "application/octet-stream",
                    InputStream = new MemoryStream(content),
                };

                // Same request and status handling as SaveFile, with the upload awaited.
                PutObjectResponse response = await client.PutObjectAsync(request);

                // アップロード結果を取得
                bool res = SuccessCode(response.HttpStatusCode);
                if (res == false)
                {
                    LogUtil.WriteLog(GetHttpStatusDescription(response.HttpStatusCode), "AWSS3Util.SaveFileAsync");
                }

                return res;
            }
            catch (Exception ex)
            {
                LogUtil.LogError(ex, "PELVILIN.Client.Tools.AWS.AWSS3Util.SaveFileAsync(" + keyName + ")");
            }
            return false;
        }

        /// <summary>
        /// S3にファイルをコピーする
        /// </summary>
        /// <param name="info">S3情報</param>
        /// <param name="sKeyName">入力KEY</param>
        /// <param name="dKeyName">出力KEY</param>
        /// <returns></returns>
        public static bool CopyFile(AWSInfo info, string sKeyName, string dKeyName)
        {
            try
            {
                AmazonS3Client client = GetS3Client(info);

                //ファイルをコピー
                var request = new CopyObjectRequest()
                {
                    SourceBucket = info.Bucket,//元のバケット名
                    SourceKey = sKeyName,//元のファイルパス
                    DestinationBucket = info.Bucket,//新しいバケット名
                    DestinationKey = dKeyName,//新しいファイルパス
                };

                // Source and destination both use info.Bucket, so this copies within one bucket.
                // The source object is left in place.
                CopyObjectResponse response = client.CopyObject(request);

                // コピー結果を取得
                bool res = SuccessCode(response.HttpStatusCode);
                // The status check and logging follow the same pattern as SaveFile.
                if (res == false)
                {
                    LogUtil.WriteLog(GetHttpStatusDescription(response.HttpStatusCode), "AWSS3Util.CopyFile");
                }

                return res;
            }
            catch (Exception ex)
            {
                LogUtil.LogError(ex, "PELVILIN.Client.Tools.AWS.AWSS3Util.CopyFileAsync(" + sKeyName + ", " + dKeyName + ")");
            }
            return false;
        }

        /// <summary>
        /// S3にファイルを非同期でコピーする
        /// </summary>
        /// <param name="info">S3情報</param>
        /// <param name="sKeyName">入力KEY</param>
        /// <param name="dKeyName">出力KEY</param>
        /// <returns></returns>
        public async static Task<bool> CopyFileAsync(AWSInfo info, string sKeyName, string dKeyName)
        {
            try
            {
                AmazonS3Client client = GetS3Client(info);

                //ファイルをコピー
                var request = new CopyObjectRequest()
                {
                    SourceBucket = info.Bucket,//元のバケット名
                    SourceKey = sKeyName,//元のファイルパス
                    DestinationBucket = info.Bucket,//新しいバケット名
                    DestinationKey = dKeyName,//新しいファイルパス
                };

                // Same copy request as CopyFile, awaited. Exceptions are logged with both keys and
                // give false.
                CopyObjectResponse response = await client.CopyObjectAsync(request);

                // コピー結果を取得
                bool res = SuccessCode(response.HttpStatusCode);
                if (res == false)
                {
                    LogUtil.WriteLog(GetHttpStatusDescription(response.HttpStatusCode), "AWSS3Util.CopyFileAsync");
                }

                return res;
            }
            catch (Exception ex)
            {
                LogUtil.LogError(ex, "PELVILIN.Client.Tools.AWS.AWSS3Util.CopyFileAsync(" + sKeyName + ", " + dKeyName + ")");
            }
            return false;
        }

        /// <summary>
        /// S3にファイルを削除する。
        /// </summary>
        /// <param name="info">S3情報</param>
        /// <param name="keyName">KEY</param>
        /// <returns></returns>
        public static bool DeleteFile(AWSInfo info, string keyName)
        {
            try
            {
                AmazonS3Client client = GetS3Client(info);

                // オブジェクトの削除
                DeleteObjectRequest request = new DeleteObjectRequest()
                {
                    BucketName = info.Bucket,//バケット名
                    Key = keyName,      // ファイルの格納パス
                };

                // S3 answers a successful delete with 204 No Content. That is below 300, so
                // SuccessCode treats it as success.
                DeleteObjectResponse response = client.DeleteObject(request);

                // 削除実行結果を取得
                bool res = SuccessCode(response.HttpStatusCode);
                if (res == false)
                {
                    LogUtil.WriteLog(GetHttpStatusDescription(response.HttpStatusCode), "AWSS3Util.DeleteFile");
                }

                return res;
            }
            catch (Exception ex)
            {
                // Deleting is reported as false only through an exception or a status of 300 or
                // higher.
                LogUtil.LogError(ex, "PELVILIN.Client.Tools.AWS.AWSS3Util.DeleteFileAsync(" + keyName + ")");
            }
            return false;
        }

        /// <summary>
        /// S3にファイルを非同期で削除する。
        /// </summary>
        /// <param name="info">S3情報</param>
        /// <param name="keyName">KEY</param>
        /// <returns></returns>
        public async static Task<bool> DeleteFileAsync(AWSInfo info, string keyName)
        {
            try
            {
                AmazonS3Client client = GetS3Client(info);

                // オブジェクトの削除
                DeleteObjectRequest request = new DeleteObjectRequest()
                {
                    BucketName = info.Bucket,//バケット名
                    Key = keyName,      // ファイルの格納パス
                };

                // Same delete request and status handling as DeleteFile, with the request awaited.
                DeleteObjectResponse response = await client.DeleteObjectAsync(request);

                // 削除実行結果を取得
                bool res = SuccessCode(response.HttpStatusCode);
                if (res == false)
                {
                    LogUtil.WriteLog(GetHttpStatusDescription(response.HttpStatusCode), "AWSS3Util.DeleteFileAsync");
                }

                return res;
            }
            catch (Exception ex)
            {
                LogUtil.LogError(ex, "PELVILIN.Client.Tools.AWS.AWSS3Util.DeleteFileAsync(" + keyName + ")");
            }
            return false;
        }

        /// <summary>
        /// 応答コードの意味
        /// </summary>
        /// <param name="code">応答コード</param>
        /// <returns>意味</returns>
        private static string GetHttpStatusDescription(System.Net.HttpStatusCode code)
        {
            // Gives the numeric code followed by its enum name. For example,
            // HttpStatusCode.NotFound becomes "404 -- NotFound".
            return $"{(int)code} -- {code.ToString()}";
        }

        /// <summary>
        /// 正常な応答コードか判定
        /// </summary>
        /// <param name="code"></param>
        /// <returns></returns>
        private static bool SuccessCode(System.Net.HttpStatusCode code)
        {
            // Any code below 300 counts as success: 200 and 204 return true, while 301 or 404
            // return false. Informational 1xx codes pass as well.
            if ((int)code < 300)
            {
                return true;
            }
            else
            {
                return false;
            }
        }
    }
}
