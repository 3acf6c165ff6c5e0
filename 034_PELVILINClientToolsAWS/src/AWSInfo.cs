namespace PELVILIN.Client.Tools.AWS
{
    /// <summary>
    /// AWS情報クラス
    /// </summary>
    public class AWSInfo
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public AWSInfo()
        {

        }

        /// <summary>
        /// Access key and secret key are passed as-is to BasicAWSCredentials; no check is made
        /// here.
        /// </summary>
        public string AccessKey { get; set; }

        public string SecretKey { get; set; }

        /// <summary>
        /// System name of the region, read by AWSS3Util.GetS3Client; when it is not a real string
        /// the client is built without these keys.
        /// </summary>
        public string Region { get; set; }

        /// <summary>
        /// バケット
        /// </summary>
        public string Bucket { get; set; }
    }
}
