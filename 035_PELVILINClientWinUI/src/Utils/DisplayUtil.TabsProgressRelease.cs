/*
 * Collects static helpers that turn client objects into display data: tab tags for the item view,
 * the tab change an item needs, progress-log lines from a ProcessResult, and the DataTables behind
 * the release and new-release grids. The two grid builders share one seven-column schema from
 * GetTargetDataTable. The dialogs address those columns by position, so the order here must not
 * change.
 */
using System;
using System.Collections.Generic;
using System.Data;
using PELVILIN.Client.Common;
using PELVILIN.Client.Common.Objects;
using Global = VELVEVO.Common.Utils;

namespace PELVILIN.Client.WinUI.Utils
{
    public class DisplayUtil
    {
        /// <summary>
        /// Returns five tags in a fixed order with indexes 1 to 5, each labelled from the localized
        /// resources.
        /// </summary>
        public static List<TabControlTag> GetTabControlTags()
        {
            List<TabControlTag> tags = new List<TabControlTag>();
            tags.Add(new TabControlTag() { TagName = Properties.Resources.IDS_PAGE_CONTENT, Index = 1 });
            tags.Add(new TabControlTag() { TagName = Properties.Resources.IDS_PAGE_LOG, Index = 2 });
            tags.Add(new TabControlTag() { TagName = Properties.Resources.IDS_PAGE_METADATA, Index = 3 });
            tags.Add(new TabControlTag() { TagName = Properties.Resources.IDS_PAGE_REFERENCE, Index = 4 });
            tags.Add(new TabControlTag() { TagName = Properties.Resources.IDS_PAGE_EXECUTION, Index = 5 });
            return tags;
        }

        /// <summary>
        /// To change tab control pages in the item view dialog
        /// </summary>
        /// <param name="item">check tab item</param>
        public static Constants.ChangeAction GetChangeAction(ICFolderContentItem item)
        {
            // Referenced folders never change the tabs. Otherwise a renamed item needs a tab
            // reload, and any other item gets the package form or the document form according to
            // the type of its stored object; for example, a non-renamed package yields
            // PackageFormChange.
            Constants.ChangeAction action = Constants.ChangeAction.TabNoChange;
            if (item.Folder && item.IsRef)
            {
                return action;
            }

            if (item.Rename)
            {
                action = Constants.ChangeAction.TabReload; 
            }
            else
            {
                action = item.Item.StoredObject is ICPackage ? Constants.ChangeAction.PackageFormChange : Constants.ChangeAction.DocFormChange;
            }
            return action;
        }

        /// <summary>
        /// Returns an empty string for a null result. A good result is formatted with flag 0, so it
        /// never gets the error prefix.
        /// </summary>
        public static string GetProgressMessageFromResult(VELVEVO.Common.Objects.ProcessResult pr)
        {
            string msg = string.Empty;
            if (pr != null)
            {
                if (pr.Good)
                {
                    msg = PrepareProgressMessage(0, pr.Message);
                }
                else
                {
                    // A failed result whose ErrorFlag is 0 or less is also printed without the
                    // prefix.
                    msg = PrepareProgressMessage(pr.ErrorFlag, pr.Message);
                }
            }
            return msg;
        }

        /// <summary>
        /// Prefixes the localized error label in brackets when errorFlag is positive, and always
        /// ends with CRLF so lines can be appended to a log. For example, flag 1 with message
        /// "timeout" gives the bracketed label, a colon and a space, then "timeout" and a line
        /// break.
        /// </summary>
        public static string PrepareProgressMessage(int errorFlag, string msg)
        {
            string outMsg = string.Empty;
            if(errorFlag > 0)
            {
                outMsg += string.Format("[{0}]: ", Properties.Resources.IDS_ERR_TEXT);
            }
            outMsg += msg + "\r\n";
            return outMsg;
        }

        public static DataTable GetReleaseDataTable(VELVEVO.Common.Objects.ICObjectList list)
        {
            DataTable dt = GetTargetDataTable();
            // Only ICDocument entries with AuthorOp set become rows, and other objects in the list
            // are skipped.
            foreach (object o in list.List)
            {
                ICDocument doc = o as ICDocument;
                if (doc != null && doc.AuthorOp)
                {
                    DataRow dr = dt.NewRow();
                    dr[0] = doc.Id;
                    dr[1] = doc.Name;
                    dr[2] = doc.Path;
                    dr[3] = Global.ConvertUtil.ToUIString(doc.StatusFlag);
                    dr[4] = doc.OpTarget;
                    dr[5] = doc.OpDescription;
                    // The seventh column holds whether the document can be released. The dialogs
                    // hide it and use it for the red marking and the OK check.
                    dr[6] = doc.IsRelasable();
                    dt.Rows.Add(dr);
                }
            }
            return dt;
        }

        public static DataTable GetNewReleaseDataTable(VELVEVO.Common.Objects.ICObjectList list)
        {
            DataTable dt = GetTargetDataTable();
            foreach (object o in list.List)
            {
                ICDocument doc = o as ICDocument;
                if (doc != null && doc.AuthorOp)
                {
                    DataRow dr = dt.NewRow();
                    dr[0] = doc.Id;
                    dr[1] = doc.Name;
                    dr[2] = doc.Path;
                    dr[3] = Global.ConvertUtil.ToUIString(doc.StatusFlag);
                    dr[4] = doc.OpTarget;
                    dr[5] = doc.OpDescription;
                    // The only difference from GetReleaseDataTable is that this flag comes from
                    // IsNewReleasable.
                    dr[6] = doc.IsNewReleasable();
                    dt.Rows.Add(dr);
                }
            }
            return dt;
        }

        /// <summary>
        /// Name, Path and Status are read-only in the table itself, while Id, Target, the
        /// description and the flag stay writable at this level.
        /// </summary>
        private static DataTable GetTargetDataTable()
        {
            DataTable dt = new DataTable();
            DataColumn col = new DataColumn("Id", System.Type.GetType("System.Int64"));
            dt.Columns.Add(col);
            col = new DataColumn("Name", System.Type.GetType("System.String"));
            col.ReadOnly = true;
            dt.Columns.Add(col);
            col = new DataColumn("Path", System.Type.GetType("System.String"));
            col.ReadOnly = true;
            dt.Columns.Add(col);
            col = new DataColumn("Status", System.Type.GetType("System.String"));
            col.ReadOnly = true;
            dt.Columns.Add(col);
            col = new DataColumn("Target", System.Type.GetType("System.Boolean"));
            dt.Columns.Add(col);
            col = new DataColumn("Reading Description", System.Type.GetType("System.String"));
            dt.Columns.Add(col);
            col = new DataColumn("", System.Type.GetType("System.Boolean"));
            dt.Columns.Add(col);
            return dt;
        }
    }
}
