/*
 * Uploads documents and downloads raw content straight against the file vault, while still using
 * the server for metadata. UseVaultDirect checks the server flag and a local option, then lazily
 * loads the company vault info and caches it in ICServerInfo.VaultInfo. The transfer methods
 * depend on that cached info, because VaultDirect.GetVaultDirect reads it. An upload saves the
 * bytes to the vault and then reports the upload to the server. A download asks the server for the
 * file ID and then reads the bytes from the vault. Failures come back as ProcessResults so that
 * CloudFileUtil can fall back.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Common.DF.Objects;
using PELVILIN.Common.DM.Objects;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System.Threading.Tasks;

namespace PELVILIN.Client.Common.Vault
{
    public static class VaultDirectUtil
    {
        /// <summary>
        /// Both the server-side permission and the local option must be on; if either is off,
        /// direct access is disabled.
        /// </summary>
        private static bool AllowDirectVault()
        {
            return ICServerInfo.AllowDirectVault && OptionUtil.GetVaultDirectOption();
        }

        /// <summary>
        /// Vault info is fetched once and cached. A fetch that fails, or that returns something
        /// other than a CFileVault, leaves the info null, so the next call tries again. The method
        /// returns whether the info is now available.
        /// </summary>
        public static bool CheckVaultStatus()
        {
            if (ICServerInfo.VaultInfo == null)
            {
                ProcessResult pr = WebRequestUtil.GetCompanyVaultInfo();
                if (pr.Good)
                {
                    if (pr.ProcessObject is CFileVault vault)
                    {
                        ICServerInfo.VaultInfo = vault;
                    }
                }
            }
            return ICServerInfo.VaultInfo != null;
        }

        /// <summary>
        /// Async twin of CheckVaultStatus that fetches through WebAPIUtil instead of
        /// WebRequestUtil.
        /// </summary>
        public static async Task<bool> CheckVaultStatusAsync()
        {
            if (ICServerInfo.VaultInfo == null)
            {
                ProcessResult pr = await WebAPIUtil.GetCompanyVaultInfoAsync();
                if (pr.Good)
                {
                    if (pr.ProcessObject is CFileVault vault)
                    {
                        ICServerInfo.VaultInfo = vault;
                    }
                }
            }
            return ICServerInfo.VaultInfo != null;
        }

        /// <summary>
        /// AllowDirectVault is evaluated first, so the vault info fetch only happens when direct
        /// access is permitted.
        /// </summary>
        public static bool UseVaultDirect()
        {
            if (AllowDirectVault() && CheckVaultStatus())
            {
                return true;
            }

            return false;
        }

        public static async Task<bool> UseVaultDirectAsync()
        {
            if (AllowDirectVault())
            {
                if (await CheckVaultStatusAsync())
                {
                    return true;
                }
            }

            return false;
        }

        public static ProcessResult UploadFile(ICDocument cDoc)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            // A fresh accessor is built on each call from the cached vault info. Null means the
            // vault type has no direct implementation.
            IVaultDirect aws = VaultDirect.GetVaultDirect();
            if (aws != null)
            {
                // The version's file ID becomes the vault key, and its content becomes the object
                // body.
                if (aws.SaveFile(cDoc.Version.File.FileId, cDoc.Version.File.FileContent))
                {
                    pr.AddResult(true);
                    // Once the bytes are stored, the server is told about the upload. A failure
                    // here is only logged and the result stays good, so CloudFileUtil does not
                    // retry through the server.
                    DocUploadBag bag = ICObjectUtil.GetDocUploadBag(cDoc, true);
                    if (bag != null && bag.ItemCount > 0)
                    {
                        if (!WebRequestUtil.UpdateUploadFiles(bag).Good)
                        {
                            LogUtil.WriteLog($"Failed to update Upload status (File ID = {cDoc.Version.File.FileId})", "VaultDirectUtil.UploadFile");
                        }
                    }
                }
                else
                {
                    pr.AddResult(false, "Failed to Add file to Vault");
                }
            }
            else
            {
                pr.AddResult(false, "Failed to get VaultDirect Object");
            }

            return pr;
        }

        public async static Task<ProcessResult> UploadFileAsync(ICDocument cDoc)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            IVaultDirect aws = VaultDirect.GetVaultDirect();
            if (aws != null)
            {
                // Same flow as UploadFile, with the status update sent through WebAPIUtil.
                if (await aws.SaveFileAsync(cDoc.Version.File.FileId, cDoc.Version.File.FileContent))
                {
                    pr.AddResult(true);
                    DocUploadBag bag = ICObjectUtil.GetDocUploadBag(cDoc, true);
                    if (bag != null && bag.ItemCount > 0)
                    {
                        if (!(await WebAPIUtil.UpdateUploadFilesAsync(bag)).Good)
                        {
                            LogUtil.WriteLog($"Failed to update Upload status (File ID = {cDoc.Version.File.FileId})", "VaultDirectUtil.UploadFileAsync");
                        }
                    }
                }
                else
                {
                    pr.AddResult(false, "Failed to add file to Vault directly");
                }
            }
            else
            {
                pr.AddResult(false, "Failed to get VaultDirect Object");
            }


            return pr;
        }

        public static ProcessResult GetDocumentFileRawContent(long docId)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            IVaultDirect aws = VaultDirect.GetVaultDirect();
            if (aws != null)
            {
                // The server supplies the DocRawFile metadata, and its result becomes the returned
                // result. A server failure is therefore passed back unchanged and the vault is not
                // read.
                pr = WebRequestUtil.GetDocumentRawFile(docId);
                if (pr.Good)
                {
                    if (pr.ProcessObject is DocRawFile rawFile)
                    {
                        // Only a positive converted ID is used as a vault key; zero or a negative
                        // value counts as missing file information.
                        long fileId = ConvertUtil.ToLong(rawFile.FileId);
                        if (fileId > 0)
                        {
                            var value = aws.GetFile(fileId);
                            // A null or empty byte array counts as a failed read. On success the
                            // bytes are set on the same DocRawFile that the result already holds,
                            // so callers read the content from pr.ProcessObject.
                            if (value != null && value.Length > 0)
                            {
                                rawFile.FileContent = value;
                            }
                            else
                            {
                                LogUtil.WriteLog($"Failed to get file (File ID = {fileId}) from Vault directly.", "VaultDirectUtil.GetDocumentRawFileContent");

                                pr.AddResult(false, "Failed to get file from Vault directly");
                            }
                        }
                        else
                        {
                            pr.AddResult(false, "Failed to get file information from server");
                        }
                    }
                    else
                    {
                        pr.AddResult(false, "Failed to get file information from server");
                    }

                }
            }
            else
            {
                pr.AddResult(false, "Failed to get VaultDirect Object");
            }


            return pr;
        }

        public static async Task<ProcessResult> GetDocumentFileRawContentAsync(long docId)
        {
            ProcessResult pr = ProcessResult.NORESULT;
            IVaultDirect aws = VaultDirect.GetVaultDirect();
            if (aws != null)
            {
                // Async twin of the synchronous flow: metadata comes from WebAPIUtil and the bytes
                // from GetFileAsync.
                pr = await WebAPIUtil.GetDocumentRawFileAsync(docId);
                if (pr.Good)
                {
                    if (pr.ProcessObject is DocRawFile rawFile)
                    {
                        long fileId = ConvertUtil.ToLong(rawFile.FileId);
                        if (fileId > 0)
                        {
                            var value = await aws.GetFileAsync(fileId);
                            if (value != null && value.Length > 0)
                            {
                                rawFile.FileContent = value;
                            }
                            else
                            {
                                LogUtil.WriteLog($"Failed to get file (File ID = {fileId}) from Vault directly.", "VaultDirectUtil.GetDocumentRawFileContentAsync");
                                pr.AddResult(false, "Failed to get file from Vault directly");
                            }
                        }
                        else
                        {
                            pr.AddResult(false, "Failed to get file information from server");
                        }
                    }
                    else
                    {
                        pr.AddResult(false, "Failed to get file information from server");
                    }

                }
            }
            else
            {
                pr.AddResult(false, "Failed to get VaultDirect Object");
            }

            return pr;
        }
    }
}
