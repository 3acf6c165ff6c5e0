/*
 * Turns documents, versions and state values into localized display strings, and builds DataTables
 * for grids from document, version and simple-document lists. Every table has a long "Id" column
 * first and then resource-named columns, so row builders write cells by position and must match
 * the column order. The check-in, check-out, release and new-release tables walk each document's
 * ReferenceList recursively, indenting names by depth, and end with a "Can" flag for each row. The
 * check-out, release and new-release builders also write OpTarget (and for check-out, GetFile)
 * back onto the documents, so callers see those flags changed once the table is built.
 */
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI.Properties;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using System.Data;
using System.Text;

namespace PELVILIN.Client.WinUI.Utils
{
    public static class DisplayUtil
    {
        /// <summary> Display State </summary>
        /// <param name="doc"></param>
        /// <returns></returns>
        public static string DisplayState(ICDocument doc)
        {
            string sState = string.Empty;

            // Only a Design-state document with a lock user shows as checked out; a locked
            // document in any other state shows its plain state text.
            if ((doc.State == DMState.Design) && (doc.LockUserId > 0))
            {
                sState = Resources.IDS_STATE_CHECKED_OUT;
            }
            else
            {
                sState = DisplayState(doc.State);
            }
            return sState;
        }

        /// <summary> Display State </summary>
        /// <param name="sDoc"></param>
        /// <returns></returns>
        public static string DisplayState(ICSimpleDoc sDoc)
        {
            return DisplayState(sDoc.State);
        }

        /// <summary> Display State </summary>
        /// <param name="version"></param>
        /// <returns></returns>
        public static string DisplayState(ICVersion version)
        {
            return DisplayState(version.State);
        }

        /// <summary> Display CurrentVersion </summary>
        /// <param name="version"></param>
        /// <returns></returns>
        public static string DisplayCurrentVersion(ICVersion version)
        {
            // Shows Yes only when the version is both the current revision and the current
            // iteration; otherwise it shows an empty string, not No.
            return DisplayBoolean(version.CurrentRevision && version.CurrentIteration, false);
        }

        /// <summary> Display Modified </summary>
        /// <param name="cDoc"></param>
        /// <returns></returns>
        public static bool DisplayModified(ICDocument cDoc)
        {
            // Defaults to true, so a null document, a file CRC of 0, or an id that GetDocById
            // cannot find all count as modified; only a found record with an equal CRC reports
            // false.
            bool bResult = true;

            if ((cDoc != null) && (cDoc.Version.File.FileCRC != 0))
            {
                ICSimpleDoc iSDoc = DocumentUtil.GetDocById(cDoc.Id);
                if (iSDoc != null)
                {
                    bResult = iSDoc.CRC != cDoc.Version.File.FileCRC;
                }
            }
            return bResult;
        }

        /// <summary> Display In cloud </summary>
        /// <param name="cDoc"></param>
        /// <returns></returns>
        public static string DisplayInCloud(ICDocument cDoc)
        {
            bool bResult = false;

            if (cDoc != null)
            {
                // Yes when GetDocById finds the id; otherwise an empty string, because DisplayNo
                // is false.
                bResult = (DocumentUtil.GetDocById(cDoc.Id) != null);
            }
            return DisplayBoolean(bResult, false);
        }

        /// <summary> Display State </summary>
        /// <param name="state"></param>
        /// <returns></returns>
        public static string DisplayState(DMState state)
        {
            string sState = string.Empty;

            // Any value other than Release and Obsolete, Design included, maps to the design text.
            switch (state)
            {
                case DMState.Release:
                    sState = Resources.IDS_STATE_RELEASE;
                    break;

                case DMState.Obsolete:
                    sState = Resources.IDS_STATE_OBSOLETE;
                    break;

                default:
                    sState = Resources.IDS_STATE_DESIGN;
                    break;
            }
            return sState;
        }

        ///<summary>Display boolean</summary>
        /// <param name="bValue"></param>
        /// <param name="DisplayNo"></param>
        /// <returns> string </returns>
        public static string DisplayBoolean(bool bValue, bool DisplayNo = true)
        {
            // With DisplayNo false a false value gives an empty cell instead of No, which the
            // Current Version, In Cloud and Locked columns rely on.
            if (bValue)
            {
                return Resources.IDS_PROPERTY_YES;
            }
            else if (DisplayNo)
            {
                return Resources.IDS_PROPERTY_NO;
            }
            return string.Empty;
        }

        #region DataTable with ICDocumentList

        /// <summary>Get DataTable</summary>
        /// <param name="list"> List </param>
        /// <returns> DataTable </returns>
        public static DataTable GetDataTable(ICDocumentList list)
        {
            DataTable dt = new DataTable();
            // Only the id column has a fixed name; the others take their names from resources, so
            // code that reads these tables should use column positions.
            dt.Columns.Add("Id", typeof(long));
            dt.Columns.Add(Resources.IDS_DT_COL_NAME, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_DESC, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_STATE, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_TYPE, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_MODIFIED_DATE, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_MODIFIED_BY, typeof(string));

            // A null list yields a table with all columns and no rows.
            if (list != null)
            {
                foreach (ICDocument doc in list.List)
                {
                    // Values are positional and must follow the column order above; the state uses
                    // the document overload, so checked-out Design documents show as checked out.
                    dt.Rows.Add(doc.Id, doc.Name, doc.Description, DisplayState(doc), doc.FileType, doc.DisplayUpdateDate, doc.UpdateUserName);
                }
            }

            return dt;
        }

        /// <summary>Get DataTable</summary>
        /// <param name="list"> List </param>
        /// <returns> DataTable </returns>
        public static DataTable GetDataTable(ICVersionList list)
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("Id", typeof(long));
            dt.Columns.Add(Resources.IDS_DT_COL_VERSION, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_DESC, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_CURR_VERSION, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_STATE, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_SIZE_KB, typeof(int));
            dt.Columns.Add(Resources.IDS_DT_COL_CREATED_DATE, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_CREATED_BY, typeof(string));

            if (list != null)
            {
                foreach (ICVersion ver in list.List)
                {
                    dt.Rows.Add(ver.Id, ver.VersionNumber, ver.Description, DisplayCurrentVersion(ver), DisplayState(ver), ver.File.FileSize, ver.DisplayCreateDate, ver.CreateUserName);
                }
            }
            return dt;
        }

        /// <summary>Get DataTable</summary>
        /// <param name="list"> List </param>
        /// <returns> DataTable </returns>
        public static DataTable GetDataTable(ICSimpleDocList list)
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("Id", typeof(long));
            dt.Columns.Add(Resources.IDS_DT_COL_NAME, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_PATH, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_STATE, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_CHECKED_OUT, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_CHECK_OUT_LOCAL, typeof(string));

            if (list != null)
            {
                foreach (ICSimpleDoc doc in list.List)
                {
                    // DocName is split so that its name part goes in the Name column and its
                    // folder part in the Path column.
                    FileUtil.SplitFolderAndName(doc.DocName, out string sFolder, out string sName);
                    // These two columns use the default DisplayNo, so each shows Yes or No, never
                    // blank.
                    dt.Rows.Add(doc.DocId, sName, sFolder, DisplayState(doc), DisplayBoolean(doc.IsCheckedOut()), DisplayBoolean(doc.CanCheckIn(ICServerInfo.LoginUserId)));
                }
            }

            return dt;
        }

        /// <summary>Get DataTable</summary>
        /// <param name="list"> List </param>
        /// <returns> DataTable </returns>
        public static DataTable GetCheckInDataTable(ICDocumentList list)
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("Id", typeof(long));
            dt.Columns.Add(Resources.IDS_DT_COL_NAME, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_STATE, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_MODIFIED, typeof(bool));
            dt.Columns.Add(Resources.IDS_DT_COL_SYNERGY, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_CHECKED_OUT, typeof(bool));
            dt.Columns.Add(Resources.IDS_DT_COL_CHECK_IN, typeof(bool));
            dt.Columns.Add(Resources.IDS_DT_COL_CHECK_IN_COMMENT, typeof(string));
            dt.Columns.Add("Can", typeof(bool));

            // Unlike GetDataTable, list must not be null here. Each top-level document starts at
            // level 0 and is followed by its references as indented rows.
            foreach (ICDocument doc in list.List)
            {
                AddCheckInDataRow(dt, doc, 0);
            }

            return dt;
        }

        /// <summary>Get DataTable</summary>
        /// <param name="list"> List </param>
        /// <returns> DataTable </returns>
        public static DataTable GetCheckOutDataTable(ICDocumentList list)
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("Id", typeof(long));
            dt.Columns.Add(Resources.IDS_DT_COL_NAME, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_STATE, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_CHECK_OUT, typeof(bool));
            dt.Columns.Add(Resources.IDS_DT_COL_CHECK_OUT_COMMENT, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_CHECK_OUT_PATH, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_GET_FILE, typeof(bool));
            dt.Columns.Add("Can", typeof(bool));
            dt.Columns.Add(Resources.IDS_DT_COL_LOCKED, typeof(string));

            // A single id list is shared by the whole recursion, so a document referenced by
            // several parents gets only one row and its references are walked only once.
            LongIDList iDlist = new LongIDList();

            foreach (ICDocument doc in list.List)
            {
                AddCheckOutDataRow(dt, doc, 0, iDlist);
            }

            return dt;
        }

        /// <summary>Get Release DataTable</summary>
        /// <param name="list"> List </param>
        /// <returns> DataTable </returns>
        public static DataTable GetReleaseDataTable(ICDocumentList list)
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("Id", typeof(long));
            dt.Columns.Add(Resources.IDS_DT_COL_NAME, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_STATE, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_REVISION, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_RELEASE, typeof(bool));
            dt.Columns.Add(Resources.IDS_DT_COL_RELEASE_COMMENT, typeof(string));
            dt.Columns.Add("Can", typeof(bool));

            foreach (ICDocument doc in list.List)
            {
                AddReleaseDataRow(dt, doc, 0);
            }

            return dt;
        }

        /// <summary>Get New Release DataTable</summary>
        /// <param name="list"> List </param>
        /// <returns> DataTable </returns>
        public static DataTable GetNewReleaseDataTable(ICDocumentList list)
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("Id", typeof(long));
            dt.Columns.Add(Resources.IDS_DT_COL_NAME, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_STATE, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_REVISION, typeof(string));
            dt.Columns.Add(Resources.IDS_DT_COL_NEW_RELEASE, typeof(bool));
            dt.Columns.Add(Resources.IDS_DT_COL_NEW_RELEASE_COMMENT, typeof(string));
            dt.Columns.Add("Can", typeof(bool));

            foreach (ICDocument doc in list.List)
            {
                AddNewReleaseDataRow(dt, doc, 0);
            }

            return dt;
        }

        ///<summary>Create DataRow</summary>
        /// <param name="dt"></param>
        /// <param name="cDoc"></param>
        /// <param name="level"></param>
        private static void AddCheckInDataRow(DataTable dt, ICDocument cDoc, int level)
        {
            // Documents with id 0 may always be checked in; the same flag fills both the Check In
            // default and the Can column.
            bool bCan = cDoc.CanCheckIn(ICServerInfo.LoginUserId) || (cDoc.Id == 0);

            DataRow dr = dt.NewRow();
            dr[0] = cDoc.Id;
            dr[1] = GetSpace(level) + cDoc.Name;
            dr[2] = DisplayState(cDoc);
            // Modified is stored as a bool, while In Cloud is the Yes or blank string from
            // DisplayInCloud.
            dr[3] = DisplayModified(cDoc);
            dr[4] = DisplayInCloud(cDoc);
            dr[5] = (cDoc.LockUserId > 0);
            dr[6] = bCan;
            // The comment cell starts empty for the user to fill in.
            dr[7] = string.Empty;
            dr[8] = bCan;
            dt.Rows.Add(dr);

            // Children are added right after their parent at one more indent level, so the table
            // lists the tree depth-first.
            if ((cDoc.ReferenceList != null) && (cDoc.ReferenceList.Count > 0))
            {
                foreach (ICDocument childDoc in cDoc.ReferenceList.List)
                {
                    AddCheckInDataRow(dt, childDoc, level + 1);
                }
            }
        }

        ///<summary>Create DataRow</summary>
        /// <param name="dt"></param>
        /// <param name="cDoc"></param>
        /// <param name="level"></param>
        /// <param name="iDlist"></param>
        private static void AddCheckOutDataRow(DataTable dt, ICDocument cDoc, int level, LongIDList iDlist)
        {
            CustomFileProperties cfp = DocumentUtil.GetFileProperties(cDoc);
            // A CRC of 0 or one that differs from the version file's CRC marks the file to be
            // fetched. GetFile is only ever set to true here, so a true value set earlier stays.
            if ((cfp.CRC == 0) || (cfp.CRC != cDoc.Version.File.FileCRC))
            {
                cDoc.GetFile = true;
            }

            bool bCan = cDoc.CanCheckOut;
            // A document that must be fetched while its file is locked cannot be checked out.
            if (bCan && cDoc.GetFile && cfp.Locked)
            {
                bCan = false;
            }

            // OpTarget is written onto the document before the duplicate check, so it is updated
            // even for documents that get no row.
            cDoc.OpTarget = bCan;

            // Documents with id 0 or an id already listed get no row, and their references are not
            // visited from here.
            if ((cDoc.Id > 0) && (!iDlist.Exists(cDoc.Id)))
            {
                DataRow dr = dt.NewRow();
                dr[0] = cDoc.Id;
                dr[1] = GetSpace(level) + cDoc.Name;
                dr[2] = DisplayState(cDoc);
                dr[3] = cDoc.OpTarget;
                dr[4] = string.Empty;
                dr[5] = DocumentUtil.GetWorkingFolder(cDoc.FolderPath);
                dr[6] = cDoc.GetFile;
                dr[7] = bCan;
                // The Locked column shows Yes or is left blank.
                dr[8] = DisplayBoolean(cfp.Locked, false);
                dt.Rows.Add(dr);
                iDlist.Add(cDoc.Id);

                if ((cDoc.ReferenceList != null) && (cDoc.ReferenceList.Count > 0))
                {
                    foreach (ICDocument childDoc in cDoc.ReferenceList.List)
                    {
                        AddCheckOutDataRow(dt, childDoc, level + 1, iDlist);
                    }
                }
            }
        }

        ///<summary>Create DataRow</summary>
        /// <param name="dt"></param>
        /// <param name="cDoc"></param>
        /// <param name="level"></param>
        private static void AddReleaseDataRow(DataTable dt, ICDocument cDoc, int level)
        {
            DataRow dr = dt.NewRow();
            // For a release, only Design-state documents are preselected; whether the row may be
            // changed comes from GoodForRelease.
            cDoc.OpTarget = (cDoc.State == DMState.Design);

            dr[0] = cDoc.Id;
            dr[1] = GetSpace(level) + cDoc.Name;
            dr[2] = DisplayState(cDoc);
            dr[3] = cDoc.Version.RevisionNumber;
            dr[4] = cDoc.OpTarget;
            dr[5] = string.Empty;
            dr[6] = GoodForRelease(cDoc);

            dt.Rows.Add(dr);

            if ((cDoc.ReferenceList != null) && (cDoc.ReferenceList.Count > 0))
            {
                foreach (ICDocument childDoc in cDoc.ReferenceList.List)
                {
                    AddReleaseDataRow(dt, childDoc, level + 1);
                }
            }
        }

        ///<summary>Create DataRow</summary>
        /// <param name="dt"></param>
        /// <param name="cDoc"></param>
        /// <param name="level"></param>
        private static void AddNewReleaseDataRow(DataTable dt, ICDocument cDoc, int level)
        {
            DataRow dr = dt.NewRow();
            // For a new release, only Release-state documents are preselected; any document that
            // is not Obsolete may be changed.
            cDoc.OpTarget = (cDoc.State == DMState.Release);

            dr[0] = cDoc.Id;
            dr[1] = GetSpace(level) + cDoc.Name;
            dr[2] = DisplayState(cDoc);
            dr[3] = cDoc.Version.RevisionNumber;
            dr[4] = cDoc.OpTarget;
            dr[5] = string.Empty;
            dr[6] = GoodForNewRelease(cDoc);

            dt.Rows.Add(dr);

            if ((cDoc.ReferenceList != null) && (cDoc.ReferenceList.Count > 0))
            {
                foreach (ICDocument childDoc in cDoc.ReferenceList.List)
                {
                    AddNewReleaseDataRow(dt, childDoc, level + 1);
                }
            }
        }

        /// <summary>Get Space</summary>
        /// <param name="number"></param>
        /// <returns></returns>
        static string GetSpace(int number)
        {
            // Three spaces per level. Example: level 2 runs the loop for i = 1 and 2, giving six
            // spaces. Zero or a negative level gives an empty string.
            if (number > 0)
            {
                StringBuilder sb = new StringBuilder();

                for (int i = 1; i < (number + 1); i++)
                {
                    sb.Append("   ");
                }
                return sb.ToString();
            }
            return string.Empty;
        }

        /// <summary> Good For Release </summary>
        /// <param name="cDoc"></param>
        /// <returns></returns>
        private static bool GoodForRelease(ICDocument cDoc)
        {
            // Obsolete documents and documents locked by any user cannot be released; every other
            // document can.
            if (cDoc.State == DMState.Obsolete)
            {
                return false;
            }

            if (cDoc.LockUserId > 0)
            {
                return false;
            }
            return true;
        }

        /// <summary> Good For New Release </summary>
        /// <param name="cDoc"></param>
        /// <returns></returns>
        private static bool GoodForNewRelease(ICDocument cDoc)
        {
            // Only Obsolete documents are excluded from a new release; locks do not matter here.
            if (cDoc.State == DMState.Obsolete)
            {
                return false;
            }
            return true;
        }
        #endregion
    }
}
