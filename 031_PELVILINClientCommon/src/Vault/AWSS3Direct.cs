/*
 * Stores and retrieves vault files as objects in an S3 bucket, keyed by a path built from the
 * vault's root path and a file ID. SetInfo copies the region, bucket and credentials from the
 * vault record. It must run before any read, write, copy or delete, because every operation passes
 * that captured info to AWSS3Util.
 */
using PELVILIN.Client.Tools.AWS;
using PELVILIN.Common.DF.Objects;
using PELVILIN.Core.Utils;
using System.Threading.Tasks;

namespace PELVILIN.Client.Common.Vault
{
    public class AWSS3Direct : VaultDirect, IVaultDirect
    {
        /// <summary>
        /// Connection settings captured by SetInfo, and null until it runs.
        /// </summary>
        private AWSInfo m_info;
        public void SetInfo(CFileVault vault)
        {
            m_info = new AWSInfo()
            {
                Region = vault.Region,
                Bucket = vault.Server,
                AccessKey = vault.AccessKey,
                SecretKey = vault.SecretKey
            };
            // The root path is stored on the base class, and GetFilePath builds every object key
            // from it.
            VaultPath = vault.RootPath;
        }

        public byte[] GetFile(long fileId)
        {
            string sFileName = GetFilePath(fileId);
            return AWSS3Util.ReadFile(m_info, sFileName);
        }

        public async Task<byte[]> GetFileAsync(long fileId)
        {
            string sFileName = GetFilePath(fileId);
            return await AWSS3Util.ReadFileAsync(m_info, sFileName);
        }


        public bool SaveFile(long fileId, byte[] file)
        {
            string sFileName = GetFilePath(fileId);
            return AWSS3Util.SaveFile(m_info, sFileName, file);
        }

        public async Task<bool> SaveFileAsync(long fileId, byte[] file)
        {
            string sFileName = GetFilePath(fileId);
            return await AWSS3Util.SaveFileAsync(m_info, sFileName, file);
        }

        public bool CopyFile(long sourceId, long destinationId)
        {
            string sourcFile = GetFilePath(sourceId);
            string destinationFile = GetFilePath(destinationId);
            // Both IDs go through the same key scheme under the vault root.
            return AWSS3Util.CopyFile(m_info, sourcFile, destinationFile);
        }

        public async Task<bool> CopyFileAsync(long sourceId, long destinationId)
        {
            string sourcFile = GetFilePath(sourceId);
            string destinationFile = GetFilePath(destinationId);
            return await AWSS3Util.CopyFileAsync(m_info, sourcFile, destinationFile);
        }

        public bool DeleteFile(long fileId)
        {
            string sFileName = GetFilePath(fileId);
            return AWSS3Util.DeleteFile(m_info, sFileName);
        }

        public async Task<bool> DeleteFileAsync(long fileId)
        {
            string sFileName = GetFilePath(fileId);
            return await AWSS3Util.DeleteFileAsync(m_info, sFileName);
        }
        /// <summary>
        /// PELVILINCommonUtil derives the key from VaultPath and the file ID with a fixed .dat
        /// extension. The sync and async methods share this helper, so they address the same
        /// objects.
        /// </summary>
        private string GetFilePath(long fileId)
        {
            return PELVILINCommonUtil.GetAWSFilePath(VaultPath, fileId, ".dat");
        }

    }
}
