using System;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.DALRAREL.Properties;
using PELVILIN.Client.WinUI;
using VELVEVO.Common.Utils;
using SYDATO.EB.Interop;

namespace PELVILIN.Client.DALRAREL.Utils
{
    /// <summary>
    /// Draft support utilities
    /// </summary>
    public static class DraftSupportUtil
    {
        # region Global variables -------------------------------------
        /// <summary>
        /// Caches the application object from the first server that provides one. If CADServer is
        /// replaced later, this cache is not refreshed.
        /// </summary>
        private static ICxApp m_app = null;

        /// <summary>
        /// CURRENT ACTIVE SERVER
        /// </summary> 
        public static ICxServer CADServer
        {
            // Set by the add-in host. While it is null, every lookup, open, close and save in this
            // class returns null or false.
            get;
            set;
        }


        /// <summary>
        /// CURRENT ACTIVE APPLICATION
        /// </summary>
        public static ICxApp CADApplication
        {
            get
            {              
                if (m_app == null && CADServer != null)
                {
                    m_app = CADServer.GetExternalApp() as ICxApp;
                }
                return m_app;
            }
        }

        /// <summary>
        /// Current running document
        /// </summary>
        public static ICxDocument ActiveDocument
        {
            get
            {
                if (CADServer != null)
                {
                    return CADServer.GetActiveDocument();                    
                }
                return null;
            }
        }

        /// <summary>
        /// Document Management Tigger
        /// </summary>
        /// <returns>Document Management Tigger</returns>
        public static ICxTiggerBase GetDocTrigger()
        {
            if (CADServer!= null)              
            {              
                ICxReactorManager rm = CADServer.GetReactorMng();
                
                if (rm != null)
                {
                    return rm.GetReactorProxy(CX_TRIGGER_TYPE.CX_TRIGGER_APDOCMNG);                
                }                
            }
            return null;
        }
        # endregion ---------- End of Global variables


        #region Document support ----------------------------------------

        /// <summary>
        /// Get document by file name from IronCAD
        /// </summary>
        /// <param name="fileName">File name to open</param>
        /// <returns>Opened document</returns>
        public static ICxDocument GetDocument(string fileName)
        {
            try
            {
                if (CADServer != null)
                {
                    ICxDocumentColl cDocs = CADServer.GetDocumentColl();
                    if (cDocs != null)
                    {
                        long pos = cDocs.GetHeadPosition();
                        // A position of 0 marks the end of the collection, so an empty collection
                        // skips the loop.
                        while (pos != 0)
                        {
                            ICxDocument fileDoc = cDocs.GetNext(ref pos);

                            // Unsaved new documents and non-draft databases are skipped, so only
                            // saved 2D drawings can match a path.
                            if (fileDoc != null && !fileDoc.IsNew && fileDoc.GetDataBase() is ICxDbDraft && StringUtil.StringEqual(fileDoc.GetPathName(), fileName,true))
                            {
                                return fileDoc;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // COM failures during the walk are logged and reported as "not found".
                LogUtil.LogError(ex, "DraftSupportUtil.GetDocument");
            }

            return null;
        }

        /// <summary>
        /// Open file
        /// </summary>
        /// <param name="filePath">File path to be opened</param>
        /// <returns>Result of open file</returns>
        public static bool OpenFile(string filePath)
        {
            try
            {
                // A path that does not exist on disk is rejected before the application is asked
                // to open it.
                if (FileUtil.FileExists(filePath))
                {
                    if (CADApplication != null)
                    {
                        CADApplication.OpenFile(filePath, true);
                        return true;
                    }
                }
            }
            catch (Exception ex)
            {
                LogUtil.LogError(ex, "DraftSupportUtil.OpenFile");
            }
            return false;
        }

        /// <summary>
        /// Close file in SYDATO Draft
        /// </summary>
        /// <param name="filePath">File to close</param>
        /// <returns>Result of close operation</returns>
        public static bool CloseFile(string filePath)
        {
            // The file must both exist on disk and already be open as a draft document. Otherwise
            // the method returns false without closing anything.
            if (FileUtil.FileExists(filePath))
            {
                ICxDocument eDoc = GetDocument(filePath);
                if (eDoc != null)
                {
                    return CloseFile(eDoc);
                }
            }
            return false;
        }

        /// <summary>
        /// Close SYDATO Draft document with confirmation
        /// </summary>
        /// <param name="cDoc">Vault document</param>
        /// <returns>Result of close document</returns>
        public static bool CloseFile(ICDocument cDoc)
        {
            // The path is resolved from the vault document's local file location.
            return cDoc != null && CloseFile(DocumentUtil.GetFilePath(cDoc, false));
        }

        /// <summary>
        /// Close SYDATO Draft document with confirmation
        /// </summary>
        /// <param name="eDoc">File document</param>
        /// <returns>Result of close document</returns>
        public static bool CloseFile(ICxDocument eDoc)
        {
            try
            {
                if (eDoc != null)
                {
                    if (CADApplication != null)
                    {
                        CADApplication.CloseFile(eDoc, false);
                        // Returns true as soon as the call returns without an exception. The
                        // editor's own result is not checked.
                        return true;
                    }
                }
            }
            catch (Exception ex)
            {
                LogUtil.LogError(ex, "DraftSupportUtil.CloseFile");
            }
            return false;
        }

        /// <summary>
        /// Check file modification
        /// </summary>
        /// <param name="eDoc">SYDATO 2D document</param>
        /// <returns>True if file is modified</returns>
        public static bool IsFileModified(ICxDocument eDoc)
        {
            if (eDoc != null)
            {
                ICxDataBase oDb = eDoc.GetDataBase();
                if (oDb != null)
                {
                    // This reports the database's unsaved-changes flag, not a comparison with the
                    // file on disk.
                    return oDb.ModifyFlag;
                }
            }
            return false;
        }

        /// <summary>
        /// Save current active SYDATO file
        /// </summary>
        /// <param name="eDoc">The SYDATO document to save</param>
        /// <param name="showErr">Show error dialog or log only - default to true</param>
        /// <returns>Result of file save</returns>
        public static bool SaveFile(ICxDocument eDoc, bool showErr = true)
        {
            try
            {
                if (eDoc != null)
                {
                    string filePath = eDoc.GetPathName();
                    // A document that has never been saved has no real path, so it cannot be saved
                    // by this method and false is returned.
                    if (StringUtil.RealString(filePath))
                    {
                        int version = eDoc.GetOpenedFileVersion();
                        // A reported version of 0 is replaced by a fixed version, so SaveFile
                        // always receives a nonzero version.
                        if (version == 0)       // If opened file version is zero
                        {
                            version = 16;       // Use the latest version
                        }
                        if (CADApplication != null)
                        {
                            CADApplication.SaveFile(version, filePath, true);
                            return true;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // When showErr is false, the error is only logged, so callers that run without
                // user interaction see only the false return.
                if (showErr)
                {
                    MessageUtil.ShowFormatedMessage(Resources.IDS_MSG_DOC_SAVE_ERROR, ex.Message);
                }
                else
                {
                    LogUtil.LogError(ex, "DraftSupportUtil.SaveFile");
                }
            }
            return false;
        }
        #endregion //-------------------------- End of Document support 
    }
}
