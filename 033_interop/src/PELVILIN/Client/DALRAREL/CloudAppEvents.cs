/*
 * Tracks open IRONCAD documents so each one gets its own CloudDocEvents object. The application
 * handlers register that object when a document is created or opened and remove it before the
 * document closes, keyed by the document in m_mapDocToEvent. CloudDocEvents reacts to selection
 * changes while a user is signed in. For each selected feature that links to a file the document
 * lookup knows, it reads the check-out state and asks the user whether to check the file out or
 * save a copy under a new name.
 */
using System.Collections.Generic;
using Microsoft.Win32;
using System.Windows.Forms;

using interop.ValvaVik;
using PELVILIN.Client.DALRAREL.Utils;

namespace PELVILIN.Client.DALRAREL
{
    internal partial class CloudAppEvents
    {
        private IZBaseApp m_zIronCADApp;
        /// <summary>
        /// Holds one events object per document. A second register call for the same document is
        /// ignored, and unregistering a document that is not in the map does nothing.
        /// </summary>
        private Dictionary<IZDoc, CloudDocEvents> m_mapDocToEvent;
            
        internal CloudAppEvents()
        {
            m_mapDocToEvent = new Dictionary<IZDoc, CloudDocEvents>();
        }

        /// <summary>
        /// The events object is added to the map only after RegisterEvents returns, so if that
        /// throws, the document stays unmapped and a later call can try again.
        /// </summary>
        internal void RegisterForDocEvents(IZDoc iZDoc)
        {
            if (iZDoc != null && m_mapDocToEvent.ContainsKey(iZDoc) == false)
            {
                CloudDocEvents events = new CloudDocEvents();
                events.RegisterEvents(iZDoc);

                m_mapDocToEvent.Add(iZDoc, events);
            }
        }

        internal void UnRegisterForDocEvents(IZDoc iZDoc)
        {
            CloudDocEvents events;

            // UnRegisterEvents receives the same document that was registered, and the entry is
            // then removed so the map no longer holds the events object.
            if (iZDoc != null && m_mapDocToEvent.TryGetValue(iZDoc, out events) == true)
            {
                events.UnRegisterEvents(iZDoc);
                m_mapDocToEvent.Remove(iZDoc);
            }
        }

        #region Events

        #region IZIronCADAppEventSink
        private void ZIronCADApp_ActiveDocChanged(IZDoc piNewDoc)
        {
        }

        private void ZIronCADApp_DocumentCreated(IZDoc piNewDoc)
        {
            if (piNewDoc != null)
                RegisterForDocEvents(piNewDoc);
        }

        private void ZIronCADApp_DocumentOpened(IZDoc piNewDoc)
        {
            if (piNewDoc != null)
            {
                RegisterForDocEvents(piNewDoc);
            }
        }

        /// <summary>
        /// Unhooking happens here rather than in DocumentClosed, because that handler gets only a
        /// file path, which cannot serve as the IZDoc key.
        /// </summary>
        private void ZIronCADApp_DocumentPreClose(IZDoc pNewDoc)
        {
            if (pNewDoc != null)
                UnRegisterForDocEvents(pNewDoc);
        }

        private void ZIronCADApp_DocumentClosed(string bstrFilePath)
        {
        }
        #endregion

        #endregion
    }

    internal partial class CloudDocEvents
    {
        public CloudDocEvents()
        {
        }

        #region IZDraftEventSink
        /// <summary>
        /// Runs on every selection change but does nothing unless a user is signed in. Each
        /// selected element is handled in turn, so selecting two linked features can show two
        /// questions.
        /// </summary>
        private void IDDEventObj_SelectionChanged()
        {
            if (PELVILIN.Client.Common.Objects.ICServerInfo.LoginUser != null)
            {
                List<IZElement> elements = PELVILIN.Client.DALRAREL.Utils.DMSupportUtil.GetSelectedElements();
                if (elements != null && elements.Count > 0)
                {
                    foreach (IZElement element in elements)
                    {
                        if (PELVILIN.Client.DALRAREL.Utils.DMSupportUtil.IsSelectionAtFeature(element))
                        {
                            // Get the file name
                            string fileName = PELVILIN.Client.DALRAREL.Utils.DMSupportUtil.GetFileForElement(element, false);
                            if (VELVEVO.Common.Utils.StringUtil.RealString(fileName))
                            {
                                // See if we have a doc
                                PELVILIN.Client.Common.Objects.ICSimpleDoc doc = PELVILIN.Client.Common.Utils.DocumentUtil.GetDocByPath(fileName);
                                if (doc != null)
                                {
                                    VELVEVO.Common.Objects.CheckOutState state = PELVILIN.Client.Common.Utils.DocumentUtil.GetCheckOutState(doc);
                                    // For a checked-in file, Yes checks it out with false as the
                                    // third argument, No offers to save the linked file under
                                    // another name, and Cancel leaves it as it is.
                                    if (state == VELVEVO.Common.Objects.CheckOutState.cosCheckedIn)
                                    {
                                        DialogResult rlt = PELVILIN.Client.WinUI.MessageUtil.ShowMessage(Properties.Resources.IDS_MSG_EDIT_QESTION_CHECKOUT, MessageBoxButtons.YesNoCancel);
                                        if (rlt == DialogResult.Yes)
                                            PELVILIN.Client.DALRAREL.Utils.ICDocumentUtil.CheckOut(doc.DocId, true, false);
                                        else if (rlt == DialogResult.No)
                                            SaveExternalLinkAs(fileName);
                                    }
                                    else if (state == VELVEVO.Common.Objects.CheckOutState.cosNotInCCP || state == VELVEVO.Common.Objects.CheckOutState.cosCheckedInDifferentUser)
                                    {
                                        // Also give option to save as
                                        string question;
                                        // For a file not in the cloud or held by another user,
                                        // check-out is not offered; the only choice is saving a
                                        // copy, after a question whose text depends on which case
                                        // applies.
                                        if (state == VELVEVO.Common.Objects.CheckOutState.cosCheckedInDifferentUser)
                                            question = PELVILIN.Client.DALRAREL.Properties.Resources.IDS_MSG_EDIT_QESTION_CHECKOUT_OTHER;
                                        else
                                            question = PELVILIN.Client.DALRAREL.Properties.Resources.IDS_MSG_EDIT_QESTION_OBSOLETE;
                                        if (PELVILIN.Client.WinUI.MessageUtil.AskConfirmation(question))
                                            SaveExternalLinkAs(fileName);
                                    }
                                    else if (state == VELVEVO.Common.Objects.CheckOutState.cosCheckedInSameUser)
                                    {
                                        // Offers the same three choices as the checked-in case,
                                        // with different question text, and Yes passes true as the
                                        // third argument to CheckOut. Any other state shows
                                        // nothing.
                                        DialogResult rlt = PELVILIN.Client.WinUI.MessageUtil.ShowMessage(Properties.Resources.IDS_MSG_EDIT_QESTION_RELEASE, MessageBoxButtons.YesNoCancel);
                                        if (rlt == DialogResult.Yes)
                                            PELVILIN.Client.DALRAREL.Utils.ICDocumentUtil.CheckOut(doc.DocId, true, true);
                                        else if (rlt == DialogResult.No)
                                            SaveExternalLinkAs(fileName);
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }
        #endregion

        #region IDDEventSink
        private void IDDEventObj_DocModifyNotify(string bstrFileName, bool vbModified)
        {
            // Currently we are not using these events.  We are using SelectionChanged
        }

        private void IDDEventObj_DocDestroyNotify(IZDoc piDoc)
        {
        }
        #endregion

        #region Utility
        /// <summary>
        /// Opens the save dialog only when the linked file is open in IRONCAD: returns false when
        /// it is not, and otherwise the dialog's result.
        /// </summary>
        private bool SaveExternalLinkAs(string filePath)
        {
            IZDoc openDoc = DMSupportUtil.GetOpenDocByName(filePath);
            return (openDoc != null && UIUtil.ShowDocumentSaveDialog(openDoc, null));
        }
        #endregion
    }
}
