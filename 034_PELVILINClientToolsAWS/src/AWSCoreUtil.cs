/*
 * Keeps AWS settings in static state and turns their access and secret keys into SDK credentials.
 * SetAWSInfo must run before the parameterless GetAWSCredentials, which builds the credentials
 * once and then reuses them. The overload that takes an AWSInfo builds new credentials on every
 * call.
 */
using Amazon;
using Amazon.Runtime;

namespace PELVILIN.Client.Tools.AWS
{
    /// <summary>
    /// アプリケーションで使用するAWS情報を提供する（.Net）
    /// </summary>
    public class AWSCoreUtil
    {
        /// <summary>
        /// 認証情報
        /// </summary>
        private static AWSCredentials m_cred = null;
        /// <summary>
        /// Web.Configの設定値
        /// </summary>
        private static AWSInfo m_info = null;

        /// <summary>
        /// AWS情報の設定
        /// </summary>
        /// <param name="info"></param>
        public static void SetAWSInfo(AWSInfo info)
        {
            m_info = info;
        }

        /// <summary>
        /// AWSの認証情報を取得する
        /// </summary>
        /// <returns></returns>
        public static AWSCredentials GetAWSCredentials()
        {
            // Credentials are built on the first call after SetAWSInfo and then cached, so a later
            // SetAWSInfo with new keys does not change them. Before SetAWSInfo this returns null.
            if (m_cred == null && m_info != null)
            {
                //KEY
                var accessKeyValue = m_info.AccessKey;
                var secretKeyValue = m_info.SecretKey;

                m_cred = new BasicAWSCredentials(accessKeyValue, secretKeyValue);
            }
            return m_cred;
        }

        /// <summary>
        /// AWSの認証情報を取得する
        /// </summary>
        /// <param name="info">AWS情報</param>
        /// <returns></returns>
        public static AWSCredentials GetAWSCredentials(AWSInfo info)
        {
            // Neither reads nor writes the static fields, so it works without SetAWSInfo.
            return new BasicAWSCredentials(info.AccessKey, info.SecretKey);
        }
    }
}
