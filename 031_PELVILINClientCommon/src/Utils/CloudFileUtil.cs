/*
 * Chooses how document files are uploaded and how raw file content is downloaded. When direct
 * vault access is enabled and vault info is available, the vault route is tried first. A null or
 * not-Good result from it falls back to the server route. The synchronous methods fall back
 * through WebRequestUtil and the asynchronous ones through WebAPIUtil.
 */
using PELVILIN.Client.Common;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Vault;
using VELVEVO.Common.Objects;
using System.Threading.Tasks;

namespace PELVILIN.Client.Common.Utils
{
    public static class CloudFileUtil
    {
        public static ProcessResult UploadFile(ICDocument cDoc)
        {
            if (VaultDirectUtil.UseVaultDirect())
            {
                ProcessResult pr = VaultDirectUtil.UploadFile(cDoc);
                // A failed direct attempt is never returned: the server upload below retries the
                // whole document, so the caller only sees the fallback's result.
                if (pr != null && pr.Good)
                {
                    return pr;
                }
            }
            return WebRequestUtil.UploadFile(cDoc);
        }
        public async static Task<ProcessResult> UploadFileAsync(ICDocument cDoc)
        {
            if (await VaultDirectUtil.UseVaultDirectAsync())
            {
                ProcessResult pr = await VaultDirectUtil.UploadFileAsync(cDoc);
                if (pr != null && pr.Good)
                {
                    return pr;
                }
            }
            return await WebAPIUtil.UploadFileAsync(cDoc);
        }

        public static ProcessResult GetDocumentFileRawContent(long docId)
        {
            if (VaultDirectUtil.UseVaultDirect())
            {
                ProcessResult pr = VaultDirectUtil.GetDocumentFileRawContent(docId);
                // The same fallback rule applies to downloads, so any direct-read failure,
                // including a missing file ID, ends in a server download.
                if (pr != null && pr.Good)
                {
                    return pr;
                }
            }
            return WebRequestUtil.GetDocumentFileRawContent(docId);
        }

        public async static Task<ProcessResult> GetDocumentFileRawContentAsync(long docId)
        {
            if (await VaultDirectUtil.UseVaultDirectAsync())
            {
                ProcessResult pr = await VaultDirectUtil.GetDocumentFileRawContentAsync(docId);
                if (pr != null && pr.Good)
                {
                    return pr;
                }
            }
            return await WebAPIUtil.GetDocumentFileRawContentAsync(docId);
        }
    }
}
