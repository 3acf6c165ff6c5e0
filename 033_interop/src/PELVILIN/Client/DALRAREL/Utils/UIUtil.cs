/*
 * Static helpers that drive the client's WinForms dialogs for login, options, documents, uploads,
 * waiting and folder picking. A successful Login runs CheckWorkingFolder, which may call
 * PickAFolder and store the choice. It then runs CheckUploadStatus, which may open the upload
 * center through ShowUploadCenter. ShowWaitDialog and CloseWaitDialog are meant as a pair, and the
 * close side can be called from a thread other than the one that owns the dialog.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI;
using PELVILIN.Client.WinUI.Dialogs;
using System;
using System.Windows.Forms;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using PELVILIN.Client.DALRAREL.Properties;

namespace PELVILIN.Client.DALRAREL.Utils
{
  public static class UIUtil
  {
    public static bool Login()
    {
      LoginDialog frm = new LoginDialog();
      // Only an OK result counts as a login, so cancelling skips both follow-up checks. The
      // results of those checks do not change the returned value.
      bool bSuccess = (frm.ShowDialog() == DialogResult.OK);
      if (bSuccess)
      {
        // doc home folder is important, must select its value after login
        CheckWorkingFolder();
        // check if there is any file needs to be uploaded
        CheckUploadStatus();
      }
      return bSuccess;
    }
    public static void Logout()
    {
      // from API
      WebAPIUtil.LogoutAsync();
    }
    public static void Logout2()
    {
      WebRequestUtil.Logout();
    }
    public static bool CheckWorkingFolder()
    {
      String strWorkingFolder = OptionUtil.GetWorkingFolder();
      // A null or empty stored path counts as missing; otherwise the result of CreateFolder
      // decides whether the folder is usable.
      bool bFolderExist = StringUtil.RealString(strWorkingFolder);
      if (bFolderExist)
      {
        bFolderExist = FileUtil.CreateFolder(strWorkingFolder);
      }
      // For example, with no stored folder the user is asked; declining leaves the result false.
      if (!bFolderExist)
      {
        if (MessageUtil.AskConfirmation(Resources.IDS_MSG_WORKING_FOLDER_PROMPT))
        {
          strWorkingFolder = PickAFolder(Resources.IDS_MSG_WORKING_FOLDER_DLG_TITLE);

          // A cancelled picker returns null, so nothing is stored and the method returns false.
          // Otherwise the result of SetWorkingFolder is returned.
          if (StringUtil.RealString(strWorkingFolder))
          {
            bFolderExist = OptionUtil.SetWorkingFolder(strWorkingFolder);
          }
        }
      }
      return bFolderExist;
    }
    public static bool CheckUploadStatus()
    {
      ProcessResult rst = WebRequestUtil.GetUnUploadFiles();
      // Returns true only when the user agrees to open the upload center for a non-empty list. A
      // failed request, another result type, an empty list or a declined prompt all give false.
      if (rst.Good)
      {
        ICFileUploadList fileList = rst.ProcessObject as ICFileUploadList;
        if (fileList != null)
        {
          if (fileList.Count > 0)
          {
            if (MessageUtil.AskConfirmation(Resources.IDS_MSG_UPLOAD_PROMPT))
            {
              ShowUploadCenter(fileList);
              return true;
            }
          }
        }
      }
      return false;
    }
    public static void ShowDocuments()
    {
      // ICDocumentUtil.Form refers to the main form only while it is shown modally, and is cleared
      // once it closes.
      ICDocumentUtil.Form = new PELVILIN.Client.DALRAREL.UI.MainForm();
      ICDocumentUtil.Form.ShowDialog();
      ICDocumentUtil.Form = null;
    }
    // options
    public static void ShowOptions()
    {
      if (OptionUtil.LoadOptions())
      {
        PELVILIN.Client.WinUI.OptionsDialog dlg = new PELVILIN.Client.WinUI.OptionsDialog();
        dlg.ItemList = ICServerInfo.Options.OptionList;
        dlg.ShowDialog();
        
        // Saving runs after the dialog closes, whatever button closed it.
        if (!OptionUtil.SaveOptions())
        {
          MessageUtil.ShowMessage(Resources.IDS_UTIL_MSG_SAVE_OPTIONS_ERROR);
        }
      }
      else
      {
        MessageUtil.ShowMessage(Resources.IDS_UTIL_MSG_LOAD_OPTIONS_ERROR);
      }
    }
    public static void ShowWorkingList()
    {
      PELVILIN.Client.WinUI.SimpleDocumentListDialog dlg = new PELVILIN.Client.WinUI.SimpleDocumentListDialog();
      dlg.ShowDialog();
    }
    public static void ShowWebSite()
    {
      String url = ICServerInfo.ServerURL;
      // The server URL is preferred; the "URL" option is the fallback. If both are empty, nothing
      // is opened.
      if (StringUtil.EmptyString(url))
      {
        url = OptionUtil.GetOptionByName("URL");
      }
      if (StringUtil.RealString(url))
      {
        System.Diagnostics.Process.Start(url);
      }
    }
    public static void ShowWebHelp()
    {
      String url = "https://help.docs.example/";
      if (StringUtil.RealString(url))
      {
        System.Diagnostics.Process.Start(url);
      }
    }
    public static void ShowUploadCenter(ICFileUploadList list)
    {
      FileUploadDialog dlg = new FileUploadDialog();
      dlg.FileList = list;
      // Show is modeless, so this returns at once while the upload dialog stays open.
      dlg.Show();
    }
    public static bool ShowDocumentSaveDialog(interop.ValvaVik.IZDoc zDoc, ICFolder folder)
    {
      PELVILIN.Client.DALRAREL.UI.DocumentSaveDialog dlg = new PELVILIN.Client.DALRAREL.UI.DocumentSaveDialog() { Document = zDoc, Folder = folder };
      return (dlg.ShowDialog() == DialogResult.OK);
    }
    public static WaitDialog ShowWaitDialog(String message)
    {
      WaitDialog dlgWait = new WaitDialog() { Message = message };
      dlgWait.Show();
      dlgWait.TopMost = true;
      return dlgWait;
    }
    public static void CloseWaitDialog(WaitDialog dlgWait)
    {
      if (dlgWait != null)
      {
        // Close must run on the dialog's own UI thread, so calls from other threads are marshalled
        // with Invoke.
        if (dlgWait.InvokeRequired)
        {
          dlgWait.Invoke((MethodInvoker)(() =>
          {
            dlgWait.Close();
          }));
        }
        else
        {
          dlgWait.Close();
        }
        dlgWait = null;
      }
    }
    public static String PickAFolder(String title = null)
    {
      // A null or empty title falls back to the default resource text.
      if (StringUtil.EmptyString(title))
      {
        title = Resources.IDS_MSG_PICK_FOLDER_DEFAULT_TITLE;
      }
      FolderBrowserDialog dlg = new FolderBrowserDialog() { Description = title };
      if (dlg.ShowDialog() == DialogResult.OK)
      {
        return dlg.SelectedPath;
      }
      // Null means the user cancelled the folder browser.
      return null;
    }
  }
}
