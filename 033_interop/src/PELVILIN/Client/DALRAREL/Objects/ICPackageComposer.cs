/*
 * Builds an ICPackage by walking a file and, recursively, each file it links to. Each file becomes
 * a document in the package, and each link becomes an ICReference between clones of the two
 * documents. The first three ComposeDocument overloads turn a host document, an ICxDocument or an
 * ICDocument into a file path and folder, then hand off to the string overload that does the walk.
 * State is shared across the recursion: InternalPackage collects the results and FolderPath is the
 * default folder. Interrupted, once set, makes the enclosing loops return null all the way up, and
 * PackageValid reads that state afterwards.
 */
using System;
using System.Collections.Generic;
using System.Security.Permissions;
using interop.ValvaVik;
using SYDATO.EB.Interop;
using PELVILIN.Core.Objects;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.DALRAREL.Utils;
using PELVILIN.Client.WinUI;
using PELVILIN.Client.CADTools;
using VELVEVO.Common.Utils;
using FUtils = VELVEVO.Common.Utils.FileUtil;

namespace PELVILIN.Client.DALRAREL.Objects
{
    public class ICPackageComposer
    {
        #region Constructor
        public ICPackageComposer()
        {
        }
        #endregion Constructor

        #region Properties

        /// <summary>
        /// Starts non-null so composing can add to it at once; PackageValid reports false if it is
        /// set to null.
        /// </summary>
        public ICPackage InternalPackage { get; set; } = new ICPackage();

        /// <summary>
        /// Default folder for every composition; when empty, the zDoc, eDoc and cDoc overloads fall
        /// back to a folder derived from the file's own path, or to the folder the document already
        /// holds.
        /// </summary>
        public string FolderPath { get; set; }

        /// <summary>
        /// Only ever set to true here, so a composer that was interrupted stays invalid for later
        /// calls unless the caller clears it.
        /// </summary>
        public bool Interrupted { get; set; } = false;

        public bool PackageValid => !Interrupted && (InternalPackage != null) && InternalPackage.Valid;
        #endregion Properties

        #region Public Methods
        /// <summary>
        /// A modified host document is saved first because the package is built from the file on
        /// disk. A null document, a failed save or a missing file each give null without setting
        /// Interrupted.
        /// </summary>
        public ICDocument ComposeDocument(IZDoc zDoc, bool withContent)
        {
            if (zDoc == null)
            {
                return null;
            }
            if (zDoc.Modified)
            {
                if (!DMSupportUtil.SaveFile(zDoc, true))
                {
                    return null;
                }
            }
            if (!FileUtil.FileExists(zDoc.Name))
            {
                return null;
            }
            // The composer's FolderPath wins; only when it is empty is the folder taken from the
            // document's path.
            string folderPath = FolderPath;
            if (StringUtil.EmptyString(folderPath))
            {
                folderPath = DocumentUtil.GetFolderPathByPath(zDoc.Name);
            }
            return ComposeDocument(zDoc.Name, folderPath, withContent);
        }

        /// <summary>
        /// Works like the zDoc overload but takes the path from the document object and does not
        /// save first.
        /// </summary>
        public ICDocument ComposeDocument(ICxDocument eDoc, bool withContent)
        {
            if (eDoc == null)
            {
                return null;
            }
            String filePath = eDoc.GetPathName();
            if (!FileUtil.FileExists(filePath))
            {
                return null;
            }
            string folderPath = FolderPath;
            if (StringUtil.EmptyString(folderPath))
            {
                folderPath = DocumentUtil.GetFolderPathByPath(filePath);
            }
            return ComposeDocument(filePath, folderPath, withContent);
        }

        /// <summary>
        /// cDoc must not be null; when it has no folder, FolderPath is written into it, so the
        /// caller's object changes as a side effect.
        /// </summary>
        public ICDocument ComposeDocument(ICDocument cDoc, bool withContent)
        {
            if (StringUtil.EmptyString(cDoc.FolderPath))
            {
                cDoc.FolderPath = FolderPath;
            }
            string filePath = DocumentUtil.GetFilePath(cDoc, false);
            if (!FileUtil.FileExists(filePath))
            {
                return null;
            }
            return ComposeDocument(filePath, cDoc.FolderPath, withContent);
        }

        /// <summary>
        /// Core recursive step: settles the working-folder path, loads the document, adds it, and
        /// only on first addition follows its links. Returns null when loading fails or the walk is
        /// interrupted, otherwise the document, even if it was already in the package.
        /// </summary>
        public ICDocument ComposeDocument(string filePath, string folderPath, bool withContent)
        {
            // filePath is passed by ref, so every later step uses whatever path
            // UseFileInWorkingFolder settles on; a false result aborts the whole composition
            // through Interrupted.
            if (!MessageUtil.UseFileInWorkingFolder(folderPath, ref filePath))
            {
                Interrupted = true;
                return null;
            }
            string workingFolder = DocumentUtil.GetWorkingFolder(folderPath);
            ICDocument gDoc = ICDocumentUtil.GetICDocument(filePath, folderPath, withContent);
            if (gDoc == null)
            {
                return null;
            }
            // AddByName returning false means the file is already in the package. Its links are
            // then not walked again, which stops cycles between files that link to each other,
            // but the document is still returned so the caller records its own link to it.
            if (InternalPackage.AddByName(gDoc))
            {
                if (FUtils.IsDALRARELFile(gDoc.Name))
                {
                    // The utility is created through COM by class id for each DALRAREL file
                    // visited; if the search returns anything but a string array, the as cast
                    // yields null and no links are followed.
                    ZUtility myZUtil = (ZUtility)HostObjectUtil.CreateByCLSID(new System.Guid("4120EDCC-793E-4315-AE83-27E6083EC282"));
                    object fileName;
                    string[] myLinkedIronCADFilesList = myZUtil.FindLinkedFilesOfHardDriveFile(filePath, true, workingFolder, out fileName) as string[];
                    if (myLinkedIronCADFilesList != null)
                    {
                        // An ICS file and an ICD file orient their references differently, so the
                        // loops below differ only in how Parent and Child are chosen.
                        if (FUtils.IsICSFile(gDoc.Name))
                        {
                            foreach (string linkedFilePath in myLinkedIronCADFilesList)
                            {
                                // Recursing with the same folderPath resolves every linked file
                                // against the root's folder, not against the linked file's own
                                // folder.
                                ICDocument gDocLinked = ComposeDocument(linkedFilePath, folderPath, withContent);
                                if (gDocLinked != null)
                                {
                                    ICReference gRef = new ICReference()
                                    {
                                        ReferenceType = ReferenceType.Normal
                                    };
                                    // Example: ICS file A linking ICS file B gives a one-way A to
                                    // B reference; A linking a non-ICS file C gives C as parent of
                                    // A with BiDirectional set.
                                    if (FUtils.IsICSFile(gDocLinked.Name))
                                    {
                                        gRef.Parent = gDoc.CloneForReference();
                                        gRef.Child = gDocLinked.CloneForReference();
                                    }
                                    else
                                    {
                                        gRef.Parent = gDocLinked.CloneForReference();
                                        gRef.Child = gDoc.CloneForReference();
                                        gRef.BiDirectional = true;
                                    }
                                    InternalPackage.Add(gRef);
                                }
                                else if (Interrupted)
                                {
                                    // A null child without Interrupted is skipped so one
                                    // unreadable link does not stop the rest; with Interrupted,
                                    // the null propagates up through every caller.
                                    return null;
                                }
                            }
                        }
                        else if (FUtils.IsICDFile(gDoc.Name))
                        {
                            // An ICD file is always the parent of each file it links to, and these
                            // references are always two-way.
                            foreach (string linkedFilePath in myLinkedIronCADFilesList)
                            {
                                ICDocument gDocLinked = ComposeDocument(linkedFilePath, folderPath, withContent);
                                if (gDocLinked != null)
                                {
                                    ICReference gRef = new ICReference()
                                    {
                                        Parent = gDoc.CloneForReference(),
                                        Child = gDocLinked.CloneForReference(),
                                        ReferenceType = ReferenceType.Normal,
                                        BiDirectional = true
                                    };
                                    InternalPackage.Add(gRef);
                                }
                                else if (Interrupted)
                                {
                                    return null;
                                }
                            }
                        }
                    }

                    // When OldFileName is set, the companion .icd and .exb names derived from it
                    // must each pass UseFileInWorkingFolder before the companion is looked up;
                    // refusing either sets Interrupted and abandons the composition.
                    bool keepFileName = StringUtil.RealString(gDoc.OldFileName);
                    if (FUtils.IsICSFile(gDoc.Name))
                    {
                        // Drawing
                        if (keepFileName)
                        {
                            string oldFileName = FUtils.ReplaceExtansion(gDoc.OldFileName, ".icd");
                            if (!MessageUtil.UseFileInWorkingFolder(folderPath, ref oldFileName))
                            {
                                Interrupted = true;
                                return null;
                            }
                        }
                        // The companion drawing is added only if it is not already in the package,
                        // and it becomes the parent of the ICS document in a two-way reference;
                        // the draft step below follows the same pattern.
                        ICDocument gDocDrawing = ICDocumentUtil.GetDrawingDocForScene(gDoc, withContent);
                        if ((gDocDrawing != null) && InternalPackage.AddByName(gDocDrawing))
                        {
                            ICReference gRef = new ICReference()
                            {
                                Parent = gDocDrawing.CloneForReference(),
                                Child = gDoc.CloneForReference(),
                                ReferenceType = ReferenceType.Normal,
                                BiDirectional = true
                            };
                            InternalPackage.Add(gRef);
                        }
                        // Draft
                        if (keepFileName)
                        {
                            string oldFileName = FUtils.ReplaceExtansion(gDoc.OldFileName, ".exb");
                            if (!MessageUtil.UseFileInWorkingFolder(folderPath, ref oldFileName))
                            {
                                Interrupted = true;
                                return null;
                            }
                        }
                        ICDocument gDocDraft = ICDocumentUtil.GetDraftDocForScene(gDoc, withContent);
                        if ((gDocDraft != null) && InternalPackage.AddByName(gDocDraft))
                        {

                            ICReference gRef = new ICReference()
                            {
                                Parent = gDocDraft.CloneForReference(),
                                Child = gDoc.CloneForReference(),
                                ReferenceType = ReferenceType.Normal,
                                BiDirectional = true
                            };
                            InternalPackage.Add(gRef);
                        }
                    }
                }
                else if (FUtils.IsDraftFile(gDoc.Name))
                {
                    // Handle external reference.
                    List<string> extRefs = CxDraftTool.RetrieveExternalReferences(DocumentUtil.GetFilePath(gDoc, false));
                    if (extRefs != null)
                    {
                        // Each external reference is composed recursively with the draft as
                        // parent; the reference is two-way only when the referenced path is an ICS
                        // file.
                        foreach (string extRef in extRefs)
                        {
                            ICDocument gDocExt = ComposeDocument(extRef, folderPath, withContent);
                            if (gDocExt != null)
                            {
                                ICReference gRef = new ICReference()
                                {
                                    Parent = gDoc.CloneForReference(),
                                    Child = gDocExt.CloneForReference(),
                                    ReferenceType = ReferenceType.Normal,
                                    BiDirectional = FUtils.IsICSFile(extRef)
                                };
                                InternalPackage.Add(gRef);
                            }
                            else if (Interrupted)
                            {
                                return null;
                            }
                        }
                    }
                }
                // Return
                return gDoc;
            }
            return gDoc;
        }
        #endregion Public Methods

    }
}
