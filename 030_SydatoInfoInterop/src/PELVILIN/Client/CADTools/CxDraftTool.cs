/*
 * Finds the files a CAD drawing depends on and returns the full paths of those that exist.
 * RetrieveExternalReferences chooses the EB or AutoCAD route by file type. Each public method
 * opens the file through a COM reader, collects reference paths, and closes the reader in a
 * finally block, so the reader is released even when reading throws. Every stored reference is
 * resolved the same way: first by its name in the drawing's own folder, then by the path as
 * stored; if neither exists, it is logged and dropped. EB failures yield null, while the AutoCAD
 * method yields an empty list.
 */
using System;
using System.Collections.Generic;
using SydatoInfoInterop;
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.CADTools {
    public static class CxDraftTool {
        /// <summary>
        /// Method to retrieve external references of EB or AutoCAd files
        /// </summary>
        public static List<string> RetrieveExternalReferences(string filePath) {
            // The method dispatches on the FileUtil type checks. A file that is neither EB nor
            // DWG/DXF gets null, which callers must tell apart from an empty list.
            if (FileUtil.IsExbFile(filePath)) {
                return RetrieveEBExtReferences(filePath);
            } else if (FileUtil.IsDwgFile(filePath) || FileUtil.IsDxfFile(filePath)) {
                return RetrieveAutoCADExtReferences(filePath);
            }
            return null;
        }

        /// <summary>
        /// Method to retrieve external references of EB files
        /// </summary>
        public static List<string> RetrieveEBExtReferences(string filePath) {
            IEBInfo ieBInfo = null;
            try {
                // OpenEBFile returns null both for a missing file and for a failed open, so the
                // else branch below covers both cases.
                ieBInfo = OpenEBFile(filePath);
                if (ieBInfo != null) {
                    // Both lists come from the same open reader, and both helpers always return a
                    // non-null list. The result is therefore the 3D paths followed by the xref
                    // paths. Duplicates are not removed, so a file listed in both appears twice.
                    var list3DRefs = GetEB3DReferences(ieBInfo, filePath);
                    var listXRefs = GetEBXReferences(ieBInfo, filePath);
                    if(list3DRefs != null) {
                        if (listXRefs != null) list3DRefs.AddRange(listXRefs);
                        return list3DRefs;
                    }
                    return listXRefs;
                } else {
                    LogUtil.WriteLog("Failed to open EB file " + filePath + ".", "CxDraftTool.RetrieveEB3DReferences");
                    return null;
                }
            } catch (Exception ex) {
                // Any exception, including one thrown by the COM reader while listing, discards
                // the partial results and yields null.
                LogUtil.LogError(ex, "CxDraftTool.RetrieveEBExtReferences(" + filePath);
                return null;
            } finally {
                // The finally block closes the file whether the method returned a list, returned
                // null or threw. When opening failed, ieBInfo is still null and nothing is closed.
                if (ieBInfo != null) ieBInfo.CloseFile();
            }
        }

        /// <summary>
        /// Method to retrieve 3D external references of EB files
        /// </summary>
        public static List<string> RetrieveEB3DReferences(string filePath) {
            IEBInfo ieBInfo = null;
            try {
                ieBInfo = OpenEBFile(filePath);
                if (ieBInfo != null) {
                    // The method returns only the 3D file list. An empty list means the file
                    // opened but no 3D reference resolved to an existing file.
                    return GetEB3DReferences(ieBInfo, filePath);
                } else {
                    LogUtil.WriteLog("Failed to open EB file " + filePath + ".", "CxDraftTool.RetrieveEB3DReferences");
                    return null;
                }
            } catch (Exception ex) {
                LogUtil.LogError(ex, "CxDraftTool.RetrieveEB3DReferences(" + filePath);
                return null;
            } finally {
                if (ieBInfo != null) ieBInfo.CloseFile();
            }
        }

        /// <summary>
        /// Method to retrieve EB2EB references of EB files
        /// </summary>
        public static List<string> RetrieveEBToEBExtReferences(string filePath) {
            // eXRefs starts as null, so an open failure and an exception both fall through to
            // return null. Only a successful open yields a list, which may be empty.
            List<string> eXRefs = null;
            IEBInfo ieBInfo = null;
            try {
                ieBInfo = OpenEBFile(filePath);
                if (ieBInfo != null) {
                    eXRefs = GetEBXReferences(ieBInfo, filePath);
                } else {
                    LogUtil.WriteLog("Failed to open EB file " + filePath + ".", "CxDraftTool.RetrieveEBToEBExtReferences");
                }
            } catch (Exception ex) {
                LogUtil.LogError(ex, "CxDraftTool.RetrieveEBToEBExtReferences(" + filePath);
            } finally {
                if (ieBInfo != null) ieBInfo.CloseFile();
            }

            return eXRefs;
        }

        /// <summary>
        /// Method to retrieve external references and xRefs of AutoCAD files
        /// </summary>
        public static List<string> RetrieveAutoCADExtReferences(string filePath) {
            // The list is created empty up front. So, unlike the EB methods, a missing file, a
            // failed open or an exception returns an empty list rather than null.
            List<string> eXRefs = new List<string>();
            IDWGInfo ieDWGInfo = null;
            try {
                ieDWGInfo = OpenAutoCADFile(filePath);
                if (ieDWGInfo != null) {
                    // These are the raw xref paths as stored in the drawing, one string per
                    // reference.
                    var xrefInfos = ieDWGInfo.GetXrefInfos();
                    if (xrefInfos != null && xrefInfos.Length > 0) {
                        var folderPath = FileUtil.GetFolderPath(filePath);    // Folder path of the drawing file
                        string fileName;
                        string fullFilePath;
                        foreach (var xrefInfo in xrefInfos) {
                            fileName = FileUtil.GetFileName(xrefInfo, false);
                            // The candidate path is the drawing's folder joined with the name
                            // FileUtil.GetFileName takes from the stored path. Because it is tried
                            // first, a reference kept beside the drawing wins over a stale stored
                            // location.
                            fullFilePath = FileUtil.CombinePaths(folderPath, fileName);
                            if (FileUtil.FileExists(fullFilePath)) {
                                eXRefs.Add(fullFilePath);
                            } else if (FileUtil.FileExists(xrefInfo)) {
                                eXRefs.Add(xrefInfo);
                            } else {
                                // References that cannot be resolved are logged and skipped, so
                                // the returned list can be shorter than xrefInfos.
                                LogUtil.WriteLog("External reference file, " + xrefInfo + ", does not exist.", "CxDraftTool.RetrieveEBExtReferences(" + filePath);
                            }
                        }
                    }
                }
            } catch (Exception ex) {
                LogUtil.LogError(ex, "CxDraftTool.RetrieveEBExtReferences(" + filePath);
            } finally {
                if (ieDWGInfo != null) ieDWGInfo.CloseFile();
            }
            return eXRefs;
        }

        #region Private methods

        /// <summary>
        /// Method to open an EB file
        /// </summary>
        /// <returns>An instance of IEBInfo</returns>
        private static IEBInfo OpenEBFile(string filePath) {
            // The method returns an opened reader or null. The caller owns the returned instance
            // and must call CloseFile on it.
            try {
                // A missing file returns null without writing any log entry.
                if (FileUtil.FileExists(filePath)) {
                    IEBInfo ieBInfo = new EBInfo();
                    if (ieBInfo != null) {
                        // The bool result of OpenFile is the only success signal. A reader that
                        // fails to open is neither returned nor closed here.
                        if (ieBInfo.OpenFile(filePath)) {
                            return ieBInfo;
                        } else {
                            LogUtil.WriteLog("Failed to open EXB file", "CxDraftTool.OpenEBFile(" + filePath);
                        }
                    } else {
                        LogUtil.WriteLog("Failed to create IEBInfo interface", "CxDraftTool.OpenEBFile(" + filePath);
                    }
                }
            } catch (Exception ex) {
                // Exceptions, such as a failure to create the COM object, are caught here, so
                // callers only have to handle null.
                LogUtil.LogError(ex, "CxDraftTool.OpenEBFile(" + filePath);
            }
            return null;
        }

        /// <summary>
        /// Method to open an AutoCAD file
        /// </summary>
        /// <returns>An instance of IDWGInfo</returns>
        private static IDWGInfo OpenAutoCADFile(string filePath) {
            // This mirrors OpenEBFile for DWG and DXF files. It returns an opened reader the
            // caller must close, or null for a missing file, a failed open or an exception.
            try {
                if (FileUtil.FileExists(filePath)) {
                    IDWGInfo ieDWGInfo = new DWGInfo();
                    if (ieDWGInfo != null) {
                        if (ieDWGInfo.OpenFile(filePath)) {
                            return ieDWGInfo;
                        } else {
                            LogUtil.WriteLog("Failed to open AutoCAD file", "CxDraftTool.OpenAutoCADFile(" + filePath);
                        }
                    } else {
                        LogUtil.WriteLog("Failed to create IDWGInfo interface", "CxDraftTool.OpenAutoCADFile(" + filePath);
                    }
                }
            } catch (Exception ex) {
                LogUtil.LogError(ex, "CxDraftTool.OpenAutoCADFile(" + filePath);
            }
            return null;
        }

        /// <summary>
        /// Method to get references of a EXB design using IEBInfo
        /// </summary>
        private static List<string> GetEB3DReferences(IEBInfo eBInfo, string filePath) {
            // The method always returns a list, which is empty when there is no reader or no 3D
            // info. Exceptions thrown by the reader are not caught here; the public caller catches
            // them.
            List<string> eXRefs = new List<string>();
            if (eBInfo != null && eBInfo is IEBInfo) {
                // Get3DFileInfo yields the stored paths of the 3D files the design uses. Each path
                // is resolved the same way as the xrefs.
                var xrefInfos = eBInfo.Get3DFileInfo();
                if (xrefInfos != null && xrefInfos.Length > 0) {
                    var folderPath = FileUtil.GetFolderPath(filePath);    // Folder path of the drawing file
                    string fileName;
                    string fullFilePath;
                    foreach (var xrefInfo in xrefInfos) {
                        fileName = FileUtil.GetFileName(xrefInfo, false);
                        fullFilePath = FileUtil.CombinePaths(folderPath, fileName);
                        if (FileUtil.FileExists(fullFilePath)) {
                            eXRefs.Add(fullFilePath);
                        } else if (FileUtil.FileExists(xrefInfo)) {
                            eXRefs.Add(xrefInfo);
                        } else {
                            LogUtil.WriteLog("External reference file, " + xrefInfo + ", does not exist.", "CxDraftTool.GetEB3DReferences(" + filePath);
                        }
                    }
                }
            }
            return eXRefs;
        }

        /// <summary>
        /// Method to get xRefs of a EXB desing using IEBInfo
        /// </summary>
        private static List<string> GetEBXReferences(IEBInfo eBInfo, string filePath) {
            // The resolution is the same as in GetEB3DReferences, but it runs over the reader's
            // xref list instead of its 3D file list.
            List<string> eXRefs = new List<string>();
            if (eBInfo != null && eBInfo is IEBInfo) {
                var xrefInfos = eBInfo.GetXrefInfos();
                if (xrefInfos != null && xrefInfos.Length > 0) {
                    var folderPath = FileUtil.GetFolderPath(filePath);    // Folder path of the drawing file
                    string fileName;
                    string fullFilePath;
                    foreach (var xrefInfo in xrefInfos) {
                        fileName = FileUtil.GetFileName(xrefInfo, false);
                        fullFilePath = FileUtil.CombinePaths(folderPath, fileName);
                        if (FileUtil.FileExists(fullFilePath)) {
                            eXRefs.Add(fullFilePath);
                        } else if (FileUtil.FileExists(xrefInfo)) {
                            eXRefs.Add(xrefInfo);
                        } else {
                            LogUtil.WriteLog("External reference file, " + xrefInfo + ", does not exist.", "CxDraftTool.GetEBXReferences(" + filePath);
                        }
                    }
                }
            }
            return eXRefs;
        }
        #endregion

    }
}
