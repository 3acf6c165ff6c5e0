/*
 * Static helpers that drive the host application object kept in IronCADApp: opening, saving and
 * closing documents, finding open documents, finding the file an element comes from, reading the
 * selection and inserting parts. IronCADApp is shared state and must be set before most calls.
 * While it is null, those calls return false, null or an empty string, except the path-based close
 * helpers, which report true. Most methods catch exceptions and either log them or show a message,
 * then return a failure value instead of throwing. Several helpers build on each other:
 * OpenFileByName calls OpenFile, GetFileForElement calls GetExternalLinkFile, which climbs parents
 * through GetParentElement, and InsertPart uses GetSelectedElements, which uses
 * ConvertObjectToElementArray.
 */
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.DALRAREL.Properties;
using PELVILIN.Client.WinUI;
using VELVEVO.Common.Utils;
using System;
using System.Collections;
using System.Collections.Generic;

using ValvaVik = interop.ValvaVik;

namespace PELVILIN.Client.DALRAREL.Utils
{
    public static class DMSupportUtil
    {
        #region Properties
        /// <summary>
        /// Application handle read by every method except GetAllOpenDocs, which takes the
        /// application as a parameter, and the element and conversion helpers that need no
        /// application. It starts as null.
        /// </summary>
        public static ValvaVik.IZBaseApp IronCADApp { get; set; } = null;
        #endregion

        #region Functions (public)

        /// <summary>
        /// Has no try/catch, so an exception thrown while reading ActiveDoc reaches the caller.
        /// </summary>
        public static ValvaVik.IZDoc GetActiveDoc()
        {
            if (IronCADApp != null)
            {
                return IronCADApp.ActiveDoc;
            }
            return null;
        }

        /// <summary>
        /// Success is judged only by whether OpenFile2 returns a document. The out flag openResult
        /// is filled in but never read.
        /// </summary>
        public static bool OpenFile(string filePath)
        {
            try
            {
                // A missing file or an unset application skips the open and falls through to
                // return false without logging anything.
                if (IronCADApp != null && FileUtil.FileExists(filePath))
                {
                    bool openResult = false;
                    ValvaVik.IZDoc doc = IronCADApp.OpenFile2(filePath, false, true, out openResult);
                    return doc != null;
                }
            }
            catch (Exception ex)
            {
                LogUtil.WriteLog(String.Format(Resources.IDS_MSG_UNEXPECT_ERROR, ex.Message), "DMSupportUtil.OpenFile(" + filePath + ")");
            }
            return false;
        }

        /// <summary>
        /// Turns a name into a path through DocumentUtil.GetFilePath and then opens it through
        /// OpenFile. OpenFile checks that the file exists a second time.
        /// </summary>
        public static bool OpenFileByName(string fileName)
        {
            try
            {
                if (IronCADApp != null)
                {
                    string filePath = DocumentUtil.GetFilePath(fileName);
                    if (FileUtil.FileExists(filePath))
                    {
                        return OpenFile(filePath);
                    }
                }
            }
            catch (Exception ex)
            {
                LogUtil.WriteLog(String.Format(Resources.IDS_MSG_UNEXPECT_ERROR, ex.Message), "DMSupportUtil.OpenFileByName(" + fileName + ")");
            }
            return false;
        }

        /// <summary>
        /// A null document returns false quietly. When Save throws, showErr chooses between a
        /// message shown to the user and a log entry, and the method returns false either way.
        /// </summary>
        public static bool SaveFile(ValvaVik.IZDoc zDoc, bool showErr = true)
        {
            try
            {
                if (zDoc != null)
                {
                    zDoc.Save();
                    return true;
                }
            }
            catch (Exception ex)
            {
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

        /// <summary>
        /// Saves the document under newPath, or under its current path when newPath is empty, so it
        /// can also save in place. Scene documents are saved with the option that copies all links.
        /// Other documents use the plain SaveAs.
        /// </summary>
        public static bool SaveFileAs(ValvaVik.IZDoc zDoc, string newPath = null, bool showErr = true)
        {
            try
            {
                if (zDoc != null)
                {
                    // If newPath is null or empty, the document's own path is used. If that path
                    // is also empty, the RealString check below fails and the method returns false
                    // without saving.
                    if (StringUtil.EmptyString(newPath))
                    {
                        newPath = ICDocumentUtil.GetDocumentPath(zDoc);
                    }
                    if (StringUtil.RealString(newPath))
                    {
                        ValvaVik.IZSceneDoc sceneDoc = zDoc as ValvaVik.IZSceneDoc;
                        if (sceneDoc != null)
                        {
                            sceneDoc.SaveAs(newPath, ValvaVik.eZLinksSaveOptions.Z_LINKS_COPY_ALL, true);
                        }
                        else
                        {
                            zDoc.SaveAs(newPath);
                        }
                        return true;
                    }
                }
            }
            catch (Exception ex)
            {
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

        /// <summary>
        /// Calls Close2(true) on the given document. A null document or an exception gives false,
        /// and the exception is logged.
        /// </summary>
        public static bool CloseFile(ValvaVik.IZDoc zDoc)
        {
            try
            {
                if (zDoc != null)
                {
                    zDoc.Close2(true);
                    return true;
                }
            }
            catch (Exception ex)
            {
                LogUtil.LogError(ex, "DraftSupportUtil.CloseFile");
            }
            return false;
        }

        /// <summary>
        /// Returns false only when the document is found and CloseFile(IZDoc) returns false. A
        /// blank path, an unset application, a document that is not open, or an exception all count
        /// as closed and give true.
        /// </summary>
        public static bool CloseFile(string filePath)
        {
            try
            {
                if (StringUtil.RealString(filePath) && IronCADApp != null)
                {
                    ValvaVik.IZDoc dwgDoc = IronCADApp.GetOpenDocByName(filePath);
                    if (dwgDoc != null)
                    {
                        return CloseFile(dwgDoc);
                    }
                }
            }
            catch
            {
                // 미오픈 경우 오류 발생시 return true
            }
            return true;
        }

        /// <summary>
        /// Short-circuits to true when cDoc or the application is null. Otherwise it resolves the
        /// document's path with GetFilePath(cDoc, false) and closes by path, so it follows the
        /// true-unless-failed rule of CloseFile(string).
        /// </summary>
        public static bool CloseFile(Common.Objects.ICDocument cDoc)
        {
            return cDoc == null || IronCADApp == null ||
                   CloseFile(DocumentUtil.GetFilePath(cDoc, false));
        }

        /// <summary>
        /// Returns null when the application is unset, when no document with that name is open, or
        /// when the lookup throws. In the last case the exception is logged together with the path.
        /// </summary>
        public static ValvaVik.IZDoc GetOpenDocByName(string filePath)
        {
            try
            {
                if (IronCADApp != null)
                {
                    return IronCADApp.GetOpenDocByName(filePath);
                }
            }
            catch (Exception ex)
            {
                LogUtil.WriteLog(String.Format(Resources.IDS_MSG_UNEXPECT_ERROR, ex.Message), "DMSupportUtil.GetOpenDocByName(" + filePath + ")");
            }
            return null;
        }

        /// <summary>
        /// True only when GetOpenDocByName finds a document. Because a lookup error also gives
        /// null, an error reads as not open.
        /// </summary>
        public static bool IsFileOpen(string filePath)
        {
            return GetOpenDocByName(filePath) != null;
        }

        /// <summary>
        /// Never returns null. A null application, a null result, or a result that is not
        /// enumerable each give an empty list. Items that are not IZDoc are skipped. There is no
        /// try/catch here.
        /// </summary>
        public static List<ValvaVik.IZDoc> GetAllOpenDocs(ValvaVik.IZBaseApp iZBaseApp)
        {
            List<ValvaVik.IZDoc> openDocList = new List<ValvaVik.IZDoc>();
            if (iZBaseApp != null)
            {
                object allDocs = iZBaseApp.GetAllOpenDocs();
                if (allDocs != null)
                {
                    IEnumerable openDocs = allDocs as IEnumerable;
                    if (openDocs != null)
                    {
                        foreach (object openDoc in openDocs)
                        {
                            ValvaVik.IZDoc zDoc = openDoc as ValvaVik.IZDoc;
                            if (zDoc != null)
                            {
                                openDocList.Add(zDoc);
                            }
                        }
                    }
                }
            }
            return openDocList;
        }

        /// <summary>
        /// Any exception from GetParent is swallowed and turned into null. GetExternalLinkFile
        /// relies on that null to stop climbing.
        /// </summary>
        public static ValvaVik.IZElement GetParentElement(ValvaVik.IZElement piElement)
        {
            try
            {
                if (piElement != null)
                {
                    return piElement.GetParent();
                }
            }
            catch (Exception) { }
            return null;
        }

        /// <summary>
        /// True for the listed feature, wire, profile and sheet-metal types, and also for
        /// Z_ELEMENT_UNKNOWN. A null element and every other type give false.
        /// </summary>
        public static bool IsSelectionAtFeature(ValvaVik.IZElement piElement)
        {
            if (piElement != null)
            {
                switch (piElement.Type)
                {
                    case ValvaVik.eZElementType.Z_ELEMENT_UNKNOWN:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_COMPOUND:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_EXTRUDE:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_SWEEP:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_SPIN:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_LOFT:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_BLEND:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_CHAMFER:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_BREP:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_SHELL:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_RULE_SURFACE:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_EDGE_SURFACE:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_MESH_SURFACE:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_SPIN_SURFACE:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_LOFT_SURFACE:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_SWEEP_SURFACE:
                    case ValvaVik.eZElementType.Z_ELEMENT_WIRE:
                    case ValvaVik.eZElementType.Z_ELEMENT_PROFILE:
                    case ValvaVik.eZElementType.Z_ELEMENT_SHEETMETAL_STOCK:
                    case ValvaVik.eZElementType.Z_ELEMENT_SHEETMETAL_BEND:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_FILLET_SURFACE:
                    case ValvaVik.eZElementType.Z_ELEMENT_FEATURE_EXTEND_SURFACE:
                        return true;
                }
            }
            return false;
        }

        /// <summary>
        /// First looks for an externally linked file on the element or any of its parents. If none
        /// is found, it falls back to the active document's Name. The result is still empty when
        /// there is no link and no active document.
        /// </summary>
        public static string GetFileForElement(ValvaVik.IZElement piElement, bool bNameOnly)
        {
            string sourceFile = GetExternalLinkFile(piElement, true, bNameOnly);
            if (StringUtil.EmptyString(sourceFile))
            {
                ValvaVik.IZDoc currActiveDoc = GetActiveDoc();
                if (currActiveDoc != null)
                {
                    sourceFile = currActiveDoc.Name;
                    // The file-name trimming here mirrors the trimming GetExternalLinkFile already
                    // applies to a linked path, so both sources return the same form.
                    if (bNameOnly)
                    {
                        sourceFile = FileUtil.GetFileName(sourceFile, false);
                    }
                }
            }
            return sourceFile;
        }

        /// <summary>
        /// Only assemblies and parts are asked for link info. Any other element leaves bLinked
        /// false and, when bCheckParent is set, the search moves to its parent. For example, an
        /// unlinked part inside a linked assembly returns the assembly's file.
        /// </summary>
        public static string GetExternalLinkFile(ValvaVik.IZElement piElement, bool bCheckParent, bool bNameOnly)
        {
            try
            {
                if (piElement != null)
                {
                    bool bLinked = false;
                    string strNativeFilename = string.Empty;

                    ValvaVik.IZAssembly assembly = piElement as ValvaVik.IZAssembly;
                    if (assembly != null)
                    {
                        strNativeFilename = assembly.GetExternallyLinkedInfo(out bLinked);
                    }
                    else
                    {
                        ValvaVik.IZPart part = piElement as ValvaVik.IZPart;
                        if (part != null)
                        {
                            strNativeFilename = part.GetExternallyLinkedInfo(out bLinked);
                        }
                    }
                    // A linked element whose file name is blank ends the search with an empty
                    // string. The parents are not checked in that case.
                    if (bLinked)
                    {
                        if (StringUtil.RealString(strNativeFilename))
                        {
                            if (bNameOnly)
                            {
                                strNativeFilename = FileUtil.GetFileName(strNativeFilename, false);
                            }
                            return strNativeFilename;
                        }
                    }
                    else if (bCheckParent)
                    {
                        ValvaVik.IZElement parentElement = GetParentElement(piElement);
                        if (parentElement != null)
                        {
                            // The recursion ends at the first linked element, or when
                            // GetParentElement returns null at the top of the tree or after an
                            // error.
                            return GetExternalLinkFile(parentElement, bCheckParent, bNameOnly);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                LogUtil.WriteLog(String.Format(Resources.IDS_MSG_UNEXPECT_ERROR, ex.Message), "DMSupportUtil.GetExternalLinkFile");
            }
            return string.Empty;
        }

        /// <summary>
        /// Reads the selection from the application's active document, not from a document passed
        /// in. It returns null, not an empty list, when there is no application, no active
        /// document, a document that is not a scene document, no selection manager or no selection.
        /// </summary>
        public static List<ValvaVik.IZElement> GetSelectedElements()
        {
            if (IronCADApp != null)
            {
                ValvaVik.IZDoc doc = IronCADApp.ActiveDoc;
                if (doc != null)
                {
                    ValvaVik.IZSceneDoc sceneDoc = doc as ValvaVik.IZSceneDoc;
                    if (sceneDoc != null)
                    {
                        ValvaVik.IZSelectionMgr selMgr = sceneDoc.SelectionMgr;
                        if (selMgr != null)
                        {
                            object selElements = selMgr.GetSelectedElements();
                            if (selElements != null)
                            {
                                return ConvertObjectToElementArray(selElements);
                            }
                        }
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// Imports the file into zDoc as a link or a copy. If exactly one element is selected and
        /// it is an assembly, the imported element is added as that assembly's child. The method
        /// returns true once the import gives an element, whether or not it is re-parented.
        /// </summary>
        public static bool InsertPart(ValvaVik.IZDoc zDoc, string filePath, bool insertAsLink)
        {
            try
            {
                if (zDoc != null)
                {
                    ValvaVik.IZSceneDoc sceneDoc = zDoc as ValvaVik.IZSceneDoc;
                    if (sceneDoc != null &&
                        FileUtil.FileExists(filePath))
                    {
                        ValvaVik.IZElement import = sceneDoc.ImportModel(filePath, insertAsLink);
                        if (import != null)
                        {
                            // The selection comes from the active document, so when zDoc is not
                            // the active document, the assembly that is chosen may belong to
                            // another document.
                            List<ValvaVik.IZElement> selElements = GetSelectedElements();
                            if (selElements != null &&
                                selElements.Count == 1)
                            {
                                ValvaVik.IZElement selElement = selElements[0];
                                if (selElement != null)
                                {
                                    ValvaVik.IZAssembly assembly = selElement as ValvaVik.IZAssembly;
                                    if (assembly != null)
                                    {
                                        assembly.AddChild(import);
                                    }
                                }
                            }
                            return true;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                LogUtil.WriteLog(String.Format(Resources.IDS_MSG_UNEXPECT_ERROR, ex.Message), "DMSupportUtil.InsertPart(" + filePath + ")");
            }
            return false;
        }
        #endregion

        #region Functions (internal)

        /// <summary>
        /// Accepts only an object[]. Any other type gives null, an empty array gives an empty list,
        /// and entries that are not IZElement are dropped.
        /// </summary>
        internal static List<ValvaVik.IZElement> ConvertObjectToElementArray(object varElements)
        {
            if (varElements != null)
            {
                object[] elements = varElements as object[];
                if (elements != null)
                {
                    List<ValvaVik.IZElement> zElements = new List<ValvaVik.IZElement>();
                    foreach (object element in elements)
                    {
                        ValvaVik.IZElement zElement = element as ValvaVik.IZElement;
                        if (zElement != null)
                        {
                            zElements.Add(zElement);
                        }
                    }
                    return zElements;
                }
            }
            return null;
        }
        #endregion
    }
}
