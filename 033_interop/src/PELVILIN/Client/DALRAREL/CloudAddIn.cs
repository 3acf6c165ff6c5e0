/*
 * Hosts the cloud document add-in inside IRONCAD through COM. When the host calls InitSelf, it
 * moves old settings to their new names, stores the add-in site and hands the application to
 * DMSupportUtil. It then builds the command handlers, places them on the ribbon and control bars
 * of each environment, and hooks application events through CloudAppEvents. DeInitSelf reverses
 * this, logging out first if a user is signed in. In between, the host calls the OnUpdate
 * handlers, which enable each button from the login state, the permission flags in ICServerInfo
 * and the active document, and the OnClick handlers, which forward each command to the utility
 * classes; OnDrawCustomIcon gives linked files a checked-out or in-cloud status image.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;

using interop.ValvaVik;

using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI;
using PELVILIN.Client.DALRAREL.Utils;

namespace PELVILIN.Client.DALRAREL
{
    [ComVisible(true)]
    [ProgId("PELVILIN.Client.IRONCAD.CloudAddIn")]
    [Guid("F0F3CB2E-C8FF-4E4F-B1E8-9F7A88A320CF")]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class CloudAddIn : IZAddinServer, IZEDOTreeBrowserCallback
    {
        /// <summary>
        /// Set in InitSelf only when the host passes a site; IronCADApp and therefore
        /// RegisterForAppEvents read the application through it, so both see null until then.
        /// </summary>
        private ZAddinSite m_izAddinSite;                   // interface to our parent
        /// <summary>
        /// Indexed by the BUTTON_NUMBER_ constants below, so the order of handlers in this list
        /// must match them; every OnUpdate handler checks Count before indexing, so a shorter list
        /// leaves the missing buttons alone instead of throwing.
        /// </summary>
        private List<ZCommandHandler> m_buttons;            // command handler for each button
        /// <summary>
        /// Created in InitSelf just before RegisterForAppEvents, which returns false while this is
        /// null; it holds the per-document event objects.
        /// </summary>
        private CloudAppEvents m_appEvents;                 // holds the IRONCAD app events object

        /// <summary>
        /// These are positions in m_buttons, and AddCommandsToToolbar depends on them: indices 0
        /// and 1 are the only buttons placed in the no-document environment, and index 7 is left
        /// off the drawing control bar.
        /// </summary>
        private const int BUTTON_NUMBER_LOGIN = 0;          // index of login tool button
        private const int BUTTON_NUMBER_LOGOUT = 1;         // index of logout tool button
        private const int BUTTON_NUMBER_SHOW_DOC = 2;       // index of show docs tool button
        private const int BUTTON_NUMBER_ADD = 3;            // index of add button
        private const int BUTTON_NUMBER_CHECK_IN = 4;       // index of check in button
        private const int BUTTON_NUMBER_CHECK_OUT = 5;      // index of check out button
        private const int BUTTON_NUMBER_UNDO_CHECK_OUT = 6; // index of undo check out button
        private const int BUTTON_NUMBER_INSERT_LINK = 7;    // index of insert link as button
        private const int BUTTON_NUMBER_OPTIONS = 8;        // index of options button       
        private const int BUTTON_NUMBER_WORKINF_LIST = 9;   // index of working list button
        private const int BUTTON_NUMBER_WEB = 10;           // index of web button
        private const int BUTTON_NUMBER_HELP = 11;          // index of help button
        private const int BUTTON_NUMBER_UPLOAD = 12;        // index of upload button

        #region IZAddinServer Callbacks

        /// <summary>
        /// Called once by the host when the add-in loads. The settings migration and the URL rename
        /// run even when piAddInSite is null, so they happen before any command or toolbar exists.
        /// </summary>
        public void InitSelf(ZAddinSite piAddInSite)
        {
            // Setup logging
            LogUtil.SetFolderName("SynergyLog");
            LogUtil.SetUseTemp(true);

            // Modify global error message
            WebAPIBase.ServerErrorMessage = Properties.Resources.IDS_MSG_CLOUD_ERROR;

            // Rename the settings folder
            string appFolder = FileUtil.GetAppDataFolder(ICServerInfo.APPDATA_FOLDER_NAME_OLD);
            // Migrates the old settings folder. The option file is renamed first, while its old
            // folder path is still valid, and the folder itself is renamed last. Once the old
            // folder is gone, later loads skip this block.
            if (FileUtil.FolderExists(appFolder))
            {
                // Rename the option file
                string oldOpFile = FileUtil.CombinePaths(appFolder, ICServerInfo.OPTION_FILE_NAME_OLD);
                if (FileUtil.FileExists(oldOpFile))
                    FileUtil.RenameFile(oldOpFile, ICServerInfo.OPTION_FILE_NAME);

                // Rename the folder
                FileUtil.RenameFolder(appFolder, ICServerInfo.APPDATA_FOLDER_NAME);
            }

            // Fix URL 
            if (OptionUtil.CheckOptions() == true)
            {
                // Older option lists store the server address under the name Cloud URL. The entry
                // is renamed to URL and saved once, so later loads no longer find it and skip the
                // save.
                NameValuePair item = OptionUtil.Options.OptionList.GetItemByName("Cloud URL");
                if (item != null)
                {
                    item.Name = "URL";
                    OptionUtil.SaveOptions();
                }
            }

            // Without a site the add-in shows a message and runs with no commands, no toolbar and
            // no event hooks.
            if (piAddInSite != null)
            {
                m_izAddinSite = piAddInSite;

                // Initialize IRONCAD Interface
                try
                {
                    // Order matters here: AddCommandsToToolbar reaches the environment manager
                    // through DMSupportUtil.IronCADApp, so the application must be set first, and
                    // the commands must exist before they can be placed.
                    DMSupportUtil.IronCADApp = piAddInSite.Application;
                    CreateCommands();
                    AddCommandsToToolbar();

                    m_appEvents = new CloudAppEvents();
                    RegisterForAppEvents();
                }
                catch (Exception ex)
                {
                    // A failure in setup is shown to the user instead of being thrown back to the
                    // host; the steps after the failing one are skipped, so for example events
                    // stay unhooked if placing the buttons throws.
                    MessageUtil.ShowFormatedMessage(Properties.Resources.IDS_ADDIN_MSG_ERROR, ex.Message);
                }
            }
            else
            {
                MessageUtil.ShowMessage(Properties.Resources.IDS_ADDIN_MSG_NO_SERVER);
            }
        }
        
        /// <summary>
        /// Called by the host on unload. Logout2 runs while DMSupportUtil.IronCADApp is still set,
        /// because that reference is cleared only at the end, after the event hooks are removed.
        /// </summary>
        public void DeInitSelf()
        {
            if (ICServerInfo.LoginUser != null)
                UIUtil.Logout2();

            // clean up tool bar buttons
            for (int i = 0; i < m_buttons.Count; ++i)
                m_buttons[i] = null;

            m_buttons.Clear();

            // Unregister for app events
            UnRegisterForAppEvents();

            // Clean up IRONCAD Interface
            DMSupportUtil.IronCADApp = null;
        }

        // BOM event
        public void OnDrawCustomIcon(IZElement piElement, ref stdole.IPictureDisp sPiSmallIcon, ref bool pVbAppend)
        {
            // For now, we are using getting information using the element's field.  If we change our stamping or
            // if we take advantage of the new attribute API, we'll have to change this
            if (piElement != null)
            {
                // This is for assemblies
                string fileName = DMSupportUtil.GetExternalLinkFile(piElement, false, false);
                // Only elements that link to an external file get a status icon; when GetDocByPath
                // finds no document, sPiSmallIcon is left as the host passed it.
                if (StringUtil.RealString(fileName))
                {
                    ICSimpleDoc doc = DocumentUtil.GetDocByPath(fileName);
                    if (doc != null)
                    {
                        System.Drawing.Image img = null;
                        // A checked-out file shows the checked-out image; any other document the
                        // lookup returns shows the in-cloud image.
                        if (doc.IsCheckedOut())
                            img = Properties.Resources.Status_CheckedOut;
                        else
                            img = Properties.Resources.Status_InCCP;
                        sPiSmallIcon = ConvertImage.ImageToPictureDisp(img);
                    }
                }
            }
            // Set on every call, including when piElement is null or no document is found.
            pVbAppend = false;  // we don't want to have only our small image
        }
        #endregion

        #region Main Properties

        /// <summary>
        /// Returns null until InitSelf has stored a site; both event registration helpers test it
        /// before use.
        /// </summary>
        public IZBaseApp IronCADApp
        {
            get {
                if (m_izAddinSite != null)
                    return m_izAddinSite.Application;
                else
                    return null;
            }
        }
        #endregion

        #region Add Buttons
        /// <summary>
        /// Adds each handler's control descriptor to up to five places: the scene control bar and
        /// ribbon, the drawing control bar and ribbon, and the control bar of the no-document
        /// environment. An environment the manager does not return is skipped. currentLine records
        /// the last step reached, so the log entry on failure shows where it stopped; for example,
        /// 5-3 means adding to the drawing control bar threw.
        /// </summary>
        private void AddCommandsToToolbar()
        {
            // Note:  adding the customizable tool bar button to a ribbon working environment requires us to
            // create a new control bar or be given one by the envient.  This method is responsible for creating
            // a controlbar and setting the contents to contain our buttons.

            string currentLine = "0";
            try
            {
                // Nothing is placed when no commands were created.
                if (m_buttons != null && m_buttons.Count > 0)
                {
                    currentLine = "1";
                    // get the environment manager from IRONCAD
                    ZEnvironmentMgr envMgr = DMSupportUtil.IronCADApp.EnvironmentMgr;
                    currentLine = "2";
                    // get the scene environment from this manager
                    IZEnvironment envActiveSceneworking = (ZEnvironment)envMgr[eZEnvType.Z_ENV_SCENE];
                    ZRibbonBar sceneToolbar = null;
                    ZControls sceneTools = null;
                    if (envActiveSceneworking != null)
                    {
                        sceneToolbar = envActiveSceneworking.GetRibbonBar(eZRibbonBarType.Z_RIBBONBAR);

                        // add a tool bar and get interface to allow Controls to be added
                        ZControlBar controlBarScene = envActiveSceneworking.AddControlBar(m_izAddinSite, Properties.Resources.IDS_ADDIN_BTN_NAME_RIBBON_BAR);
                        if (controlBarScene != null)
                            sceneTools = controlBarScene.Controls;
                    }
                    currentLine = "3";

                    // get the drawing environment from this manager
                    IZEnvironment envActiveDrawing = (ZEnvironment)envMgr[eZEnvType.Z_ENV_DRAWING];
                    ZRibbonBar drawingToolbar = null;
                    ZControls drawingTools = null;
                    if (envActiveDrawing != null)
                    {
                        drawingToolbar = envActiveDrawing.GetRibbonBar(eZRibbonBarType.Z_RIBBONBAR);

                        ZControlBar controlBarDrawing = envActiveDrawing.AddControlBar(m_izAddinSite, Properties.Resources.IDS_ADDIN_BTN_NAME_RIBBON_BAR);
                        if (controlBarDrawing != null)
                            drawingTools = controlBarDrawing.Controls;
                    }
                    currentLine = "4";

                    // get none environment
                    IZEnvironment envActiveNone = (ZEnvironment)envMgr[eZEnvType.Z_ENV_NONE];
                    ZControls noneTools = null;
                    if (envActiveNone != null)
                        noneTools = envActiveNone.AddControlBar(m_izAddinSite, Properties.Resources.IDS_ADDIN_BTN_NAME_RIBBON_BAR).Controls;
                    currentLine = "5";

                    // Make sure to only add controls that apply to the environment
                    for (int i = 0; i < m_buttons.Count; ++i)
                    {
                        currentLine = "5-1 ";
                        if (sceneTools != null)
                            sceneTools.Add(ezControlType.Z_CONTROL_BUTTON, m_buttons[i].ControlDescriptor);
                        currentLine = "5-2";
                        if (sceneToolbar != null)
                            sceneToolbar.AddButton2((IZControlDescriptor2)m_buttons[i].ControlDescriptor, true);

                        currentLine = "5-3";
                        // The insert-link button (index 7) is left off the drawing control bar but
                        // still goes on the drawing ribbon.
                        if (i != BUTTON_NUMBER_INSERT_LINK && drawingTools != null)
                            drawingTools.Add(ezControlType.Z_CONTROL_BUTTON, m_buttons[i].ControlDescriptor);
                        currentLine = "5-4";
                        if (drawingToolbar != null)
                            drawingToolbar.AddButton2((IZControlDescriptor2)m_buttons[i].ControlDescriptor, true);

                        currentLine = "5-5";
                        // With no document open, only login (0) and logout (1) are offered; with
                        // 13 buttons, indices 2 to 12 are skipped here.
                        if (i < 2 && noneTools != null)
                            noneTools.Add(ezControlType.Z_CONTROL_BUTTON, m_buttons[i].ControlDescriptor);
                    }
                }
            }
            catch(Exception ex)
            {
                // Errors are logged, not shown to the user, and the buttons added before the
                // failure stay in place.
                LogUtil.WriteLog("Error during AddCommandsToToolbar at line " + currentLine + ": " + ex.Message, ".CloudAddin.AddCommandsToToolbar");
            }
        }
        #endregion

        #region Register Events

        // Register for app events
        private bool RegisterForAppEvents()
        {
            // Returns true only when both the events object and the application exist and
            // registration does not throw; any exception is swallowed and reported as false, and
            // InitSelf ignores the result.
            try
            {
                if (m_appEvents != null && IronCADApp != null)
                {
                    m_appEvents.RegisterForAppEvents(IronCADApp);
                    return true;
                }
            }
            catch {}
            return false;
        }

        // Register for app events
        private bool UnRegisterForAppEvents()
        {
            // Mirrors RegisterForAppEvents. IronCADApp comes from the stored site, not from
            // DMSupportUtil, so clearing DMSupportUtil.IronCADApp afterwards in DeInitSelf does
            // not affect this check.
            try 
            {
                if (m_appEvents != null && IronCADApp != null)
                {
                    m_appEvents.UnRegisterForAppEvents();
                    return true;
                }
            }
            catch { }
            return false;
        }
        #endregion

        #region Tool Bar Callbacks
        private void LoginButton_OnClick()
        {
            UIUtil.Login();
        }

        private void LoginButton_OnUpdate()
        {
            // Login is enabled only while no user is signed in and logout only while one is, so at
            // most one of the two is active after an update.
            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_LOGIN)
                m_buttons[BUTTON_NUMBER_LOGIN].Enabled = (ICServerInfo.LoginUser == null);
        }

        private void LogoutButton_OnClick()
        {
            UIUtil.Logout();
        }

        private void LogoutButton_OnUpdate()
        {
            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_LOGOUT)
                m_buttons[BUTTON_NUMBER_LOGOUT].Enabled = (ICServerInfo.LoginUser != null);
        }

        private void ShowDocsButton_OnClick()
        {
            UIUtil.ShowDocuments();
        }

        private void ShowDocsButton_OnUpdate()
        {
            // Viewing rights alone enable show documents; the same flag also controls the working
            // list.
            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_SHOW_DOC)
                m_buttons[BUTTON_NUMBER_SHOW_DOC].Enabled = ICServerInfo.CanView;
        }

        private void AddButton_OnClick()
        {
            IZDoc activeDoc = DMSupportUtil.GetActiveDoc();
            if (activeDoc != null)
                ICDocumentUtil.AddDocument(activeDoc);
        }

        private void AddButton_OnUpdate()
        {
            bool add = false;
            // Add is enabled only for a user with edit rights whose active document is not yet in
            // the cloud; with no active document it stays disabled.
            if (ICServerInfo.CanEdit == true)
            {
                IZDoc activeDoc = DMSupportUtil.GetActiveDoc();
                if (activeDoc != null)
                    add = !ICDocumentUtil.IsDocumentInCloud(activeDoc);
            }

            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_ADD)
                m_buttons[BUTTON_NUMBER_ADD].Enabled = add;
        }

        private void CheckInButton_OnClick()
        {
            IZDoc activeDoc = DMSupportUtil.GetActiveDoc();
            if (activeDoc != null)
                ICDocumentUtil.CheckIn(activeDoc);
        }

        private void CheckInButton_OnUpdate()
        {
            bool checkin = false;
            if (ICServerInfo.CanEdit == true)
            {
                IZDoc activeDoc = DMSupportUtil.GetActiveDoc();
                if (activeDoc != null)
                    checkin = ICDocumentUtil.CanCheckIn(activeDoc);
            }

            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_CHECK_IN)
                m_buttons[BUTTON_NUMBER_CHECK_IN].Enabled = checkin;
        }

        private void CheckOutButton_OnClick()
        {
            IZDoc activeDoc = DMSupportUtil.GetActiveDoc();
            if (activeDoc != null)
                ICDocumentUtil.CheckOut(activeDoc, true);
        }

        private void CheckOutButton_OnUpdate()
        {
            bool checkout = false;
            if (ICServerInfo.CanEdit == true)
            {
                IZDoc activeDoc = DMSupportUtil.GetActiveDoc();
                if (activeDoc != null)
                    checkout = ICDocumentUtil.CanCheckOut(activeDoc);
            }

            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_CHECK_OUT)
                m_buttons[BUTTON_NUMBER_CHECK_OUT].Enabled = checkout;
        }

        private void UndoCheckOutButton_OnClick()
        {
            IZDoc activeDoc = DMSupportUtil.GetActiveDoc();
            if (activeDoc != null)
                ICDocumentUtil.UndoCheckOut(activeDoc);
        }

        private void UndoCheckOutButton_OnUpdate()
        {
            bool undo = false;
            if (ICServerInfo.CanEdit == true)
            {
                IZDoc activeDoc = DMSupportUtil.GetActiveDoc();
                // Undo check-out uses the same CanCheckIn test as check-in, so the two buttons are
                // enabled together.
                if (activeDoc != null)
                    undo = ICDocumentUtil.CanCheckIn(activeDoc);
            }

            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_UNDO_CHECK_OUT)
                m_buttons[BUTTON_NUMBER_UNDO_CHECK_OUT].Enabled = undo;
        }

        private void InsertButton_OnClick()
        {
            IZDoc activeDoc = DMSupportUtil.GetActiveDoc();
            if (activeDoc != null)
                ICDocumentUtil.InsertPart(activeDoc);
        }

        private void InsertButton_OnUpdate()
        {
            bool insert = false;
            if (ICServerInfo.CanEdit == true)
            {
                IZDoc activeDoc = DMSupportUtil.GetActiveDoc();
                // Inserting is allowed only into a scene document; drawings and other document
                // types keep the button disabled.
                if (activeDoc != null)
                    insert = (activeDoc is IZSceneDoc);
            }

            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_INSERT_LINK)
                m_buttons[BUTTON_NUMBER_INSERT_LINK].Enabled = insert;
        }

        private void OptionsButton_OnClick()
        {
            UIUtil.ShowOptions();
        }

        private void OptionsButton_OnUpdate()
        {
            // Options, web and help are always enabled, even when no one is signed in.
            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_OPTIONS)
                m_buttons[BUTTON_NUMBER_OPTIONS].Enabled = true;
        }

        private void WorkingListButton_OnClick()
        {
            UIUtil.ShowWorkingList();
        }

        private void WorkingListButton_OnUpdate()
        {
            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_WORKINF_LIST)
                m_buttons[BUTTON_NUMBER_WORKINF_LIST].Enabled = ICServerInfo.CanView;
        }

        private void WebButton_OnClick()
        {
            UIUtil.ShowWebSite();
        }

        private void WebButton_OnUpdate()
        {
            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_WEB)
                m_buttons[BUTTON_NUMBER_WEB].Enabled = true;
        }

        private void HelpButton_OnClick()
        {
            UIUtil.ShowWebHelp();
        }

        private void HelpButton_OnUpdate()
        {
            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_HELP)
                m_buttons[BUTTON_NUMBER_HELP].Enabled = true;
        }

        private void UploadButton_OnClick()
        {
            UIUtil.ShowUploadCenter(null);
        }

        private void UploadButton_OnUpdate()
        {
            // Upload follows edit rights only and does not depend on the active document.
            if (m_buttons != null && m_buttons.Count > BUTTON_NUMBER_UPLOAD)
                m_buttons[BUTTON_NUMBER_UPLOAD].Enabled = ICServerInfo.CanEdit;
        }
        #endregion
    }
}
