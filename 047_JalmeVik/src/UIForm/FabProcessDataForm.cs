/*
 * Shows a process data set in four bound UltraGrids stacked in nested split containers: ultraGrid2
 * holds the operation table and its three child bands, ultraGrid3 holds operation tools,
 * ultraGrid4 holds steps with one child band, and ultraGrid5 holds step tools. InitForm binds the
 * tables. The Load handler then sets the card combo, whose change event runs UpdateDisplay to
 * choose the visible panels and bands. Activating a row in ultraGrid2 or ultraGrid4 stores the
 * current operation or step ID in shared fields and refilters a detail grid on column 2 to that
 * ID. Entering edit mode on a row whose cell 1 reads "1" asks ProcessData for a new record.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;

using WeifenLuo.WinFormsUI.Docking;

namespace JalmeVik.UIForm
{
    public partial class FabProcessDataForm : DockingControlBar
    {
		/// <summary>
		/// Either 1 or 2. With 2 a second, filtered detail grid is shown under the master grid;
		/// with 1 the master grid is shown alone.
		/// </summary>
		int _ViewCount = 1;
		/// <summary>
		/// Mirrors toolStripCardView.SelectedIndex (0 to 2) and picks the branch in UpdateDisplay.
		/// Starting at 2 makes Load select the third combo item.
		/// </summary>
		int _CardViewIndex = 2;
		
		/// <summary>
		/// Initial index for toolStripGraphView, applied in Load.
		/// </summary>
		int _PartViewIndex = 0;
		/// <summary>
		/// 1 while column headers are shown, 0 while they are hidden; flipped by
		/// toolStripSetColumnHead_Click.
		/// </summary>
		int _ViewColumnHead = 1;

		/// <summary>
		/// Operation ID used as the filter value and the highlight target. It holds 2 until a row
		/// activation or an edit replaces it.
		/// </summary>
		int _CurrentOperationID = 2;
		/// <summary>
		/// Operation ID the last filter was applied for. Grid2RowActivate skips refiltering when
		/// the new ID equals it, and the highlight methods reset it to 0 so that the next
		/// activation always refilters.
		/// </summary>
		int _LastOperationID;
		/// <summary>
		/// Step ID of the last step row activated. It is set to 0 when an operation-level row is
		/// activated, so HighlightCurrentStep then picks the first step of that operation.
		/// </summary>
		int _CurrentStepID;
		/// <summary>
		/// Plays the same role as _LastOperationID, for Grid4RowActivate and the ultraGrid5 filter.
		/// </summary>
		int _LastStepID;

		/// <summary>
		/// Row colours per band level, applied in InitForm. The tool colours are reused for the
		/// standalone tool grids, so a tool row looks the same in either place.
		/// </summary>
		Color _OperBackColor = Color.FromArgb(207, 254, 249);
		Color _OperToolBackColor = Color.FromArgb(170, 213, 213);
		Color _StepBackColor = Color.FromArgb(196, 255, 196);
		Color _StepToolBackColor = Color.FromArgb(89, 217, 163);

		/// <summary>
		/// Refers to the most recently constructed form, so other code can reach it without a
		/// reference.
		/// </summary>
		public static FabProcessDataForm Instance;

		/// <summary>
		/// Source of the bound tables and target of every New* call. It is null until InitForm
		/// runs, and it stays null when procData is not a TdxFabProcessData.
		/// </summary>
		public JalmeVik.Core.TdxFabProcessData ProcessData;

        public FabProcessDataForm()
        {
            InitializeComponent();

            // Set after InitializeComponent, so the static reference never points at a form whose
            // controls do not exist yet.
            Instance = this;

            InitializeForm();
        }

		void InitializeForm()
        {
        }

		/// <summary>
		/// Binds each table whose name is non-empty to its grid, hides the leading columns of every
		/// band and colours the bands. Returns 1 on success and 0 when the data is flagged invalid
		/// or any step throws. For example, a procData of another type leaves ProcessData null, the
		/// IsValidData read throws, and the catch returns 0. Grids bound before a failure stay
		/// bound.
		/// </summary>
		public int InitForm(ref JalmeVik.Core.TdxProcessDataBase procData)
        {
            try 
            {
				ProcessData = procData as JalmeVik.Core.TdxFabProcessData;

				// Invalid data stops here with a message box, before any grid is bound.
				if (ProcessData.IsValidData == 0)
                {
					MessageBox.Show("工艺文件数据错误！", ProcessData.MessageTitle, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);

                    return 0;
                }

                ////使用数据库文件
                if (ProcessData.ProcessDataSet != null)
                {
					////使用数据库格式
                    ////工序信息
                    if (ProcessData.OperationTableName != string.Empty)
                    {
						// Binding by data member lets the grid build child bands from the data
						// set's relations. The indexes below require at least four bands with 13,
						// 5, 5 and 6 columns; otherwise the lookup throws into the catch.
						ultraGrid2.SetDataBinding(ProcessData.ProcessDataSet, ProcessData.OperationTableName);

						ultraGrid2.DisplayLayout.Bands[0].Columns[0].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[1].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[2].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[3].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[4].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[5].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[6].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[7].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[8].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[9].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[10].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[11].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[0].Columns[12].Hidden = true;

						ultraGrid2.DisplayLayout.Bands[1].Columns[0].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[1].Columns[1].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[1].Columns[2].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[1].Columns[3].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[1].Columns[4].Hidden = true;

						ultraGrid2.DisplayLayout.Bands[2].Columns[0].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[2].Columns[1].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[2].Columns[2].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[2].Columns[3].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[2].Columns[4].Hidden = true;

						ultraGrid2.DisplayLayout.Bands[3].Columns[0].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[3].Columns[1].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[3].Columns[2].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[3].Columns[3].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[3].Columns[4].Hidden = true;
						ultraGrid2.DisplayLayout.Bands[3].Columns[5].Hidden = true;

						// Each band level gets its own colour, so operations, operation tools,
						// steps and step tools can be told apart in one tree.
						ultraGrid2.DisplayLayout.Bands[0].Override.RowAppearance.BackColor = _OperBackColor;
						ultraGrid2.DisplayLayout.Bands[1].Override.RowAppearance.BackColor = _OperToolBackColor;
						ultraGrid2.DisplayLayout.Bands[2].Override.RowAppearance.BackColor = _StepBackColor;
						ultraGrid2.DisplayLayout.Bands[3].Override.RowAppearance.BackColor = _StepToolBackColor;
                    }

                    ////工序工装
                    if (ProcessData.OperToolTableName != string.Empty)
                    {
						// These rows are later filtered on column 2 to the current operation ID by
						// Grid2RowActivate.
						ultraGrid3.SetDataBinding(ProcessData.ProcessDataSet, ProcessData.OperToolTableName);

						ultraGrid3.DisplayLayout.Bands[0].Columns[0].Hidden = true;
						ultraGrid3.DisplayLayout.Bands[0].Columns[1].Hidden = true;
						ultraGrid3.DisplayLayout.Bands[0].Columns[2].Hidden = true;
						ultraGrid3.DisplayLayout.Bands[0].Columns[3].Hidden = true;
						ultraGrid3.DisplayLayout.Bands[0].Columns[4].Hidden = true;

						ultraGrid3.DisplayLayout.Bands[0].Override.RowAppearance.BackColor = _OperToolBackColor;
                    }

                    ////工步信息
                    if (ProcessData.StepTableName != string.Empty)
                    {
						// UpdateDisplay and HighlightCurrentStep read cell 2 of these rows as the
						// owning operation ID and cell 0 as the step ID.
						ultraGrid4.SetDataBinding(ProcessData.ProcessDataSet, ProcessData.StepTableName);

						ultraGrid4.DisplayLayout.Bands[0].Columns[0].Hidden = true;
						ultraGrid4.DisplayLayout.Bands[0].Columns[1].Hidden = true;
						ultraGrid4.DisplayLayout.Bands[0].Columns[2].Hidden = true;
						ultraGrid4.DisplayLayout.Bands[0].Columns[3].Hidden = true;
						ultraGrid4.DisplayLayout.Bands[0].Columns[4].Hidden = true;

						ultraGrid4.DisplayLayout.Bands[1].Columns[0].Hidden = true;
						ultraGrid4.DisplayLayout.Bands[1].Columns[1].Hidden = true;
						ultraGrid4.DisplayLayout.Bands[1].Columns[2].Hidden = true;
						ultraGrid4.DisplayLayout.Bands[1].Columns[3].Hidden = true;
						ultraGrid4.DisplayLayout.Bands[1].Columns[4].Hidden = true;
						ultraGrid4.DisplayLayout.Bands[1].Columns[5].Hidden = true;

						ultraGrid4.DisplayLayout.Bands[0].Override.RowAppearance.BackColor = _StepBackColor;
						ultraGrid4.DisplayLayout.Bands[1].Override.RowAppearance.BackColor = _StepToolBackColor;
                    }

                    ////工步工装
                    if (ProcessData.StepToolTableName != string.Empty)
                    {
						// These rows are filtered on column 2 to the current step ID by
						// Grid4RowActivate.
						ultraGrid5.SetDataBinding(ProcessData.ProcessDataSet, ProcessData.StepToolTableName);

						ultraGrid5.DisplayLayout.Bands[0].Columns[0].Hidden = true;
						ultraGrid5.DisplayLayout.Bands[0].Columns[1].Hidden = true;
						ultraGrid5.DisplayLayout.Bands[0].Columns[2].Hidden = true;
						ultraGrid5.DisplayLayout.Bands[0].Columns[3].Hidden = true;
						ultraGrid5.DisplayLayout.Bands[0].Columns[4].Hidden = true;
						ultraGrid5.DisplayLayout.Bands[0].Columns[5].Hidden = true;

						ultraGrid5.DisplayLayout.Bands[0].Override.RowAppearance.BackColor = _StepToolBackColor;
                    }
                }

				// Also reached when ProcessDataSet is null, in which case no grid is bound.
				return 1;
            } 
			catch
            {
            }

			return 0;
        }
             

        /// <summary>
        /// Hides ultraGrid1's panel, then sets both combos. Changing SelectedIndex from its initial
        /// -1 raises SelectedIndexChanged, and that is how UpdateDisplay first lays out the panels.
        /// </summary>
        private void DataForm_Load(object sender, EventArgs e)
        {
            splitContainer4.Panel1Collapsed = true;
			////设置卡片显示类型
			toolStripCardView.SelectedIndex = _CardViewIndex;
			toolStripGraphView.SelectedIndex = _PartViewIndex;

            ////设置双视图方式
			if (_ViewCount == 2)
            {
				toolStripViewCount.Text = "双视";
            }
            else
            {
				toolStripViewCount.Text = "单视";
            }
        }

        /// <summary>
        /// Round-trips R.XML in the report folder through a DataSet and writes the result to
        /// R1.XML, overwriting that file. A missing or malformed source throws to the caller.
        /// </summary>
        public void LoadData()
        {
			string fileName = JalmeVik.Core.SxFilePath.ReportPath + @"\R.XML";
			string newFileName = JalmeVik.Core.SxFilePath.ReportPath + @"\R1.XML";

			DataSet myDataSet = new DataSet();
			myDataSet.ReadXml(fileName);
			myDataSet.WriteXml(newFileName);
        }

        /// <summary>
        /// Read errors reach the caller through the rethrow.
        /// </summary>
        public void LoadReportData(string fileName)
        {
            try
            {
                DataSet myDataSet = new DataSet();

                //****注意XML文件中table表名和DataGrid中的表名对应上，不然会没有数据显示****
                myDataSet.ReadXml(fileName);

                if (myDataSet.Tables.Contains("表头"))
                {
                    ////过程卡表头
                }

                if (myDataSet.Tables.Contains("内容"))
                {
                    ////过程卡内容
                }
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// The field is stored first because UpdateDisplay branches on the field, not on the combo.
        /// </summary>
        private void toolStripCardView_SelectedIndexChanged(object sender, EventArgs e)
        {
			_CardViewIndex = toolStripCardView.SelectedIndex;

            UpdateDisplay();
        }

		// switch between one(single) & two (dual) grids view
        private void toolStripViewCount_Click(object sender, EventArgs e)
        {
			// Flips between 1 and 2 and relabels the button before UpdateDisplay rebuilds the
			// layout for the new count.
			if (_ViewCount == 2)
            {
				_ViewCount = 1;
				toolStripViewCount.Text = "单视";
            }
            else
            {
				_ViewCount = 2;
				toolStripViewCount.Text = "双视";
            }

            UpdateDisplay();
        }

        private void toolStripGraphView_SelectedIndexChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Selects the top-level ultraGrid2 row whose cell 0 equals _CurrentOperationID, falling
        /// back to the first row, and runs Grid2RowActivate on it so the detail grid refilters. An
        /// empty grid or an unparsable cell ends in the catch.
        /// </summary>
        private void HighlightCurrentOperation()
		{
			try
            {
				int count = ultraGrid2.Rows.Count;

				foreach (UltraGridRow tRow in ultraGrid2.Rows)
				{
					if (int.Parse(tRow.Cells[0].Value.ToString()) == _CurrentOperationID)
                    {
						// Example: with _CurrentOperationID 2, the row whose cell 0 reads "2" is
						// chosen. Resetting the last ID to 0 makes Grid2RowActivate see 2 != 0 and
						// apply the filter again, even though the ID did not change.
						_LastOperationID = 0;
						tRow.Selected = true;
						Grid2RowActivate(tRow);
						return;
                    }
				}

				_LastOperationID = 0;

				ultraGrid2.Rows[0].Selected = true;
				Grid2RowActivate(ultraGrid2.Rows[0]);
            }
			catch
            {
            }
        }

        /// <summary>
        /// Searches ultraGrid4's top-level rows for those belonging to the current operation (cell
        /// 2). With no current step the first such row wins; otherwise the row whose cell 0 matches
        /// _CurrentStepID wins. Grid4RowActivate then refilters ultraGrid5.
        /// </summary>
        private void HighlightCurrentStep()
		{
			try
            {
				int count = ultraGrid4.Rows.Count;

				foreach (UltraGridRow tRow in ultraGrid4.Rows)
				{
					if (int.Parse(tRow.Cells[2].Value.ToString()) == _CurrentOperationID)
                    {
						if (_CurrentStepID == 0)
                        {
							_LastStepID = 0;
							tRow.Selected = true;
							Grid4RowActivate(tRow);
							return;
                        }
						else if (int.Parse(tRow.Cells[0].Value.ToString()) == _CurrentStepID)
                        {
							_LastStepID = 0;
							tRow.Selected = true;
							Grid4RowActivate(tRow);
							return;
                        }
                    }
				}

				_LastStepID = 0;

				ultraGrid4.Rows[0].Selected = true;
				Grid4RowActivate(ultraGrid4.Rows[0]);
            }
			catch
            {
            }
        }

        /// <summary>
        /// Deselects every selected top-level step row. It runs after HighlightCurrentOperation in
        /// the combined dual view, so no old step selection remains.
        /// </summary>
        private void ClearHighlightStep()
		{
			try
            {
				foreach (UltraGridRow tRow in ultraGrid4.Rows)
				{
					if (tRow.Selected == true)
                    {
						tRow.Selected = false;
                    }
				}
            }
			catch
            {
            }
        }

		/// <summary>
		/// Collapses or shows split panels and bands for the card index and view count, refilters,
		/// and highlights again; returns 1, or 0 when any step throws. Index 2 shows ultraGrid2 on
		/// top and ultraGrid4 below in dual view, and ultraGrid2 with all four bands in single
		/// view. Index 1 shows only the step grids. Any other index shows only ultraGrid2, plus
		/// ultraGrid3 in dual view.
		/// </summary>
		int UpdateDisplay()
		{
			try
            {
				// In dual view the steps appear in ultraGrid4, so ultraGrid2 drops its step bands
				// 2 and 3; single view shows them again.
				if (_CardViewIndex == 2)
                {
					splitContainer1.Panel1Collapsed = false;
					splitContainer2.Panel2Collapsed = true;
					splitContainer3.Panel2Collapsed = true;

					ultraGrid2.DisplayLayout.Bands[1].Hidden = false;
					ultraGrid4.DisplayLayout.Bands[1].Hidden = false;

					if (_ViewCount == 2)
                    {
						splitContainer1.Panel2Collapsed = false;

						// The count check guards the band indexes when fewer bands were built.
						if (ultraGrid2.DisplayLayout.Bands.Count > 3)
                        {
							ultraGrid2.DisplayLayout.Bands[2].Hidden = true;
							ultraGrid2.DisplayLayout.Bands[3].Hidden = true;
                        }

						int pHeight = this.panel1.Height;
						int dHeight1 = this.splitContainer1.Panel1.Height;
						int dHeight2 = this.splitContainer1.Panel2.Height;

						// Through Grid2RowActivate, this refilters ultraGrid4 to the selected
						// operation's steps.
						HighlightCurrentOperation();
						ClearHighlightStep();
                    }
					else
                    {
						splitContainer1.Panel2Collapsed = true;

						if (ultraGrid2.DisplayLayout.Bands.Count > 3)
                        {
							ultraGrid2.DisplayLayout.Bands[2].Hidden = false;
							ultraGrid2.DisplayLayout.Bands[3].Hidden = false;
                        }
                    }
                }
				else if (_CardViewIndex == 1)
                {
					// Only the lower half, holding the step grids, is shown.
					splitContainer1.Panel2Collapsed = false;
					splitContainer1.Panel1Collapsed = true;

					if (_ViewCount == 2)
                    {
						splitContainer3.Panel2Collapsed = false;

						// In dual view step tools appear in ultraGrid5, so ultraGrid4 hides its
						// own tool band.
						if (ultraGrid4.DisplayLayout.Bands.Count > 1)
                        {
							ultraGrid4.DisplayLayout.Bands[1].Hidden = true;
                        }

						// In both view counts ultraGrid4 is limited to steps whose column 2 equals
						// the current operation. Clearing first keeps filter conditions from
						// piling up on repeated calls.
						ultraGrid4.DisplayLayout.Bands[0].ColumnFilters.ClearAllFilters();
						ultraGrid4.DisplayLayout.Bands[0].ColumnFilters[2].FilterConditions.Add(FilterComparisionOperator.Equals, _CurrentOperationID);

						int pHeight = this.panel1.Height;
						int dHeight1 = this.splitContainer3.Panel1.Height;
						int dHeight2 = this.splitContainer3.Panel2.Height;

						// Picks a step row so that Grid4RowActivate filters ultraGrid5 to it.
						HighlightCurrentStep();
                    }
					else
                    {
						splitContainer3.Panel2Collapsed = true;

						if (ultraGrid4.DisplayLayout.Bands.Count > 1)
                        {
							ultraGrid4.DisplayLayout.Bands[1].Hidden = false;
                        }

						ultraGrid4.DisplayLayout.Bands[0].ColumnFilters.ClearAllFilters();
						ultraGrid4.DisplayLayout.Bands[0].ColumnFilters[2].FilterConditions.Add(FilterComparisionOperator.Equals, _CurrentOperationID);
                    }
                }
				else
                {
					// Only ultraGrid2 is shown here, and its step bands 2 and 3 are hidden in both
					// view counts.
					splitContainer1.Panel1Collapsed = false;
					splitContainer1.Panel2Collapsed = true;

					ultraGrid2.DisplayLayout.Bands[2].Hidden = true;
					ultraGrid2.DisplayLayout.Bands[3].Hidden = true;

					if (_ViewCount == 2)
                    {
						// ultraGrid3 takes over the operation tools, so band 1 of ultraGrid2 is
						// hidden.
						splitContainer2.Panel2Collapsed = false;

						if (ultraGrid2.DisplayLayout.Bands.Count > 3)
                        {
							ultraGrid2.DisplayLayout.Bands[1].Hidden = true;
                        }

						int pHeight = this.panel1.Height;
						int dHeight1 = this.splitContainer2.Panel1.Height;
						int dHeight2 = this.splitContainer2.Panel2.Height;

						// With _CardViewIndex 0, Grid2RowActivate filters ultraGrid3 to the
						// selected operation.
						HighlightCurrentOperation();
                    }
					else
                    {
						splitContainer2.Panel2Collapsed = true;

						if (ultraGrid2.DisplayLayout.Bands.Count > 3)
                        {
							ultraGrid2.DisplayLayout.Bands[1].Hidden = false;
                        }
                    }
                }

				return 1;
            }
			catch
            {
            }

			return 0;
        }

        private void ultraGrid1_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
        }

        private void ultraGrid2_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
			// Extended row selection allows several rows to be selected at once.
			e.Layout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended;
        }

        private void ultraGrid3_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
			e.Layout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended;
        }

        private void ultraGrid4_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
			e.Layout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended;
        }

        private void ultraGrid5_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
			e.Layout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended;
        }


        private void ultraGrid1_InitializeRow(object sender, InitializeRowEventArgs e)
        {
        }

        private void ultraGrid2_InitializeRow(object sender, InitializeRowEventArgs e)
        {
        }

        private void ultraGrid3_InitializeRow(object sender, InitializeRowEventArgs e)
        {
        }

        private void ultraGrid4_InitializeRow(object sender, InitializeRowEventArgs e)
        {
        }

        private void ultraGrid5_InitializeRow(object sender, InitializeRowEventArgs e)
        {
        }


        private void ultraGrid1_AfterRowInsert(object sender, RowEventArgs e)
        {
        }

        private void ultraGrid2_AfterRowInsert(object sender, RowEventArgs e)
        {
        }

        private void ultraGrid3_AfterRowInsert(object sender, RowEventArgs e)
        {
        }

        private void ultraGrid4_AfterRowInsert(object sender, RowEventArgs e)
        {
        }

        private void ultraGrid5_AfterRowInsert(object sender, RowEventArgs e)
        {
        }


        
		////处理ActiveRow的操作
        private void Grid2RowActivate(UltraGridRow tRow)
		{
			// Maps the activated row's band to the cells that hold IDs. Band 0 has the operation
			// ID in cell 0. Band 1 has it in cell 2. Band 2 has it in cell 2, with the step ID in
			// cell 0. Band 3 has it in cell 3, with the step ID in cell 2. Rows of any other band
			// are ignored.
			object activeID = null;

			int bandID = tRow.Band.Index;
			if (bandID == 0)
            {
				activeID = tRow.Cells[0].Value;
            }
			else if (bandID == 1)
            {
				activeID = tRow.Cells[2].Value;
            }
			else if (bandID == 2)
            {
				activeID = tRow.Cells[2].Value;
				object tObj = tRow.Cells[0].Value;
				if (tObj != null)
                {
                    // An empty cell, such as on a new row, leaves the step ID unchanged instead of
                    // reaching int.Parse.
                    if (tObj.ToString() != string.Empty)
                    {
                        _CurrentStepID = int.Parse(tObj.ToString());
                    }
                }
            }
			else if (bandID == 3)
            {
				activeID = tRow.Cells[3].Value;
				object tObj = tRow.Cells[2].Value;
				if (tObj != null)
                {
                    if (tObj.ToString() != string.Empty)
                    {
                        _CurrentStepID = int.Parse(tObj.ToString());
                    }
                }
            }
			else
            {
				return ;
            }

            // The operation ID text must parse as an int; non-numeric text throws FormatException.
            if (activeID != null)
            {
                if (activeID.ToString() != string.Empty)
                {
                    _CurrentOperationID = int.Parse(activeID.ToString());

					////改变的时候才进行过滤
                    if (_CurrentOperationID != _LastOperationID)
                    {
						_LastOperationID = _CurrentOperationID;

						// Activating an operation or operation-tool row clears the step, so
						// HighlightCurrentStep later takes the operation's first step.
						if (bandID == 0 || bandID == 1)
                        {
							_CurrentStepID = 0;
                        }

						// Filters apply only in dual view: the combined card filters ultraGrid4's
						// steps and card 0 filters ultraGrid3's tools, both on column 2. Example:
						// activating an operation row with cell 0 "5" after operation 2 makes
						// ultraGrid4 show only rows whose column 2 is 5. Activating that
						// operation's tool row next changes nothing, because 5 equals
						// _LastOperationID.
						if (_ViewCount == 2)
                        {
							if (_CardViewIndex == 2)
                            {
								ultraGrid4.DisplayLayout.Bands[0].ColumnFilters.ClearAllFilters();
								ultraGrid4.DisplayLayout.Bands[0].ColumnFilters[2].FilterConditions.Add(FilterComparisionOperator.Equals, _CurrentOperationID);
                            }
							else if (_CardViewIndex == 0)
                            {
								ultraGrid3.DisplayLayout.Bands[0].ColumnFilters.ClearAllFilters();
								ultraGrid3.DisplayLayout.Bands[0].ColumnFilters[2].FilterConditions.Add(FilterComparisionOperator.Equals, _CurrentOperationID);
                            }
                        }
                    }
                }
            }
        }


        private void ultraGrid2_AfterRowActivate(object sender, EventArgs e)
        {
			// The row comes from the grid itself and is null once no row is active.
			UltraGridRow tRow = ultraGrid2.ActiveRow;

			if (tRow == null)
            {
				return ;
            }

			int rowIndex = tRow.Index;

			Grid2RowActivate(tRow);
        }

        private void ultraGrid3_AfterRowActivate(object sender, EventArgs e)
        {
			// Only the null check runs; activating an operation-tool row changes no shared state.
			UltraGridRow tRow = ultraGrid3.ActiveRow;

			if (tRow == null)
            {
				return ;
            }

			int rowIndex = tRow.Index;
        }

        private void Grid4RowActivate(UltraGridRow tRow)
		{
			// Band 0 rows hold the step ID in cell 0 and band 1 rows hold it in cell 2; other
			// bands return early. The ID is stored in any view, but ultraGrid5 is refiltered only
			// in dual view on card 1, and only when the ID differs from _LastStepID.
			object activeID = null;

			int bandID = tRow.Band.Index;
			if (bandID == 0)
            {
				activeID = tRow.Cells[0].Value;
            }
			else if (bandID == 1)
            {
				activeID = tRow.Cells[2].Value;
            }
			else
            {
				return ;
            }

            if (activeID != null)
            {
                if (activeID.ToString() != string.Empty)
                {
					_CurrentStepID = int.Parse(activeID.ToString());

					////改变的时候才进行过滤
                    if (_CurrentStepID != _LastStepID)
                    {
						_LastStepID = _CurrentStepID;

						if (_ViewCount == 2)
                        {
							if (_CardViewIndex == 1)
                            {
								ultraGrid5.DisplayLayout.Bands[0].ColumnFilters.ClearAllFilters();
								ultraGrid5.DisplayLayout.Bands[0].ColumnFilters[2].FilterConditions.Add(FilterComparisionOperator.Equals, _CurrentStepID);
                            }
                        }
                    }
                }
            }
        }

        private void ultraGrid4_AfterRowActivate(object sender, EventArgs e)
        {
			UltraGridRow tRow = ultraGrid4.ActiveRow;

			if (tRow == null)
            {
				return ;
            }

			int rowIndex = tRow.Index;

			Grid4RowActivate(tRow);
        }

        private void ultraGrid5_AfterRowActivate(object sender, EventArgs e)
        {
			// Only the null check runs; activating a step-tool row changes no shared state.
			UltraGridRow tRow = ultraGrid5.ActiveRow;

			if (tRow == null)
            {
				return ;
            }

			int rowIndex = tRow.Index;
        }


		////处理Filter的操作
		private void ultraGrid3_AfterRowFilterChanged(object sender, AfterRowFilterChangedEventArgs e)
        {
			UltraGridRowsCollection rows = e.Rows;
        }

        private void ultraGrid4_AfterRowFilterChanged(object sender, AfterRowFilterChangedEventArgs e)
        {
			UltraGridRowsCollection rows = e.Rows;
        }

        private void ultraGrid5_AfterRowFilterDropDownPopulate(object sender, AfterRowFilterDropDownPopulateEventArgs e)
        {
        }


        private void ultraGrid2_AfterRowUpdate(object sender, RowEventArgs e)
        {
        }

        private void ultraGrid3_AfterRowUpdate(object sender, RowEventArgs e)
        {
        }

        private void ultraGrid4_AfterRowUpdate(object sender, RowEventArgs e)
        {
        }

        private void ultraGrid5_AfterRowUpdate(object sender, RowEventArgs e)
        {
        }

        private void ultraGrid2_BeforeRowUpdate(object sender, CancelableRowEventArgs e)
        {
        }


		////处理修改数据的操作
        private void ultraGrid2_AfterEnterEditMode(object sender, EventArgs e)
        {
			UltraGridRow tRow = ultraGrid2.ActiveRow;

			if (tRow == null)
            {
				return ;
            }

			// Cell 1 acts as a marker: the text "1" means the row needs a new record from
			// ProcessData, chosen by band. The marker is cleared at the end, so entering edit mode
			// again does not create a second record.
			object tObj = tRow.Cells[1].Value;
			if (tObj != null)
            {
				if (tObj.ToString() == "1")
                {
					int bandID = tRow.Band.Index;
					if (bandID == 0)
                    {
						// A new top-level operation needs no IDs.
						ProcessData.NewOperation();
                    }
					else if (bandID == 1)
                    {
						// Band 1 and band 2 rows carry their operation ID in cell 2, which also
						// becomes the current operation.
						tObj = tRow.Cells[2].Value;
                        if (tObj != null)
                        {
                            if (tObj.ToString() != string.Empty)
                            {
                                _CurrentOperationID = int.Parse(tObj.ToString());
                                ProcessData.NewOperationTool(_CurrentOperationID);
                            }
                        }
                    }
					else if (bandID == 2)
                    {
						tObj = tRow.Cells[2].Value;
                        if (tObj != null)
                        {
                            if (tObj.ToString() != string.Empty)
                            {
                                _CurrentOperationID = int.Parse(tObj.ToString());
                                ProcessData.NewStep(_CurrentOperationID);
                            }
                        }
                    }
					else if (bandID == 3)
                    {
						// Band 3 rows take the operation from the parent step row's cell 2 and the
						// step from their own cell 2. Example: parent cell 2 "3" and own cell 2
						// "8" call NewStepTool(3, 8). If the row's own cell 2 is empty, no record
						// is created.
						UltraGridRow tParent = tRow.ParentRow;
                        if (tParent != null)
                        {
							tObj = tParent.Cells[2].Value;
                            if (tObj != null)
                            {
                                if (tObj.ToString() != string.Empty)
                                {
                                    _CurrentOperationID = int.Parse(tObj.ToString());
                                }
                            }
                        }

						tObj = tRow.Cells[2].Value;
                        if (tObj != null)
                        {
                            if (tObj.ToString() != string.Empty)
                            {
                                _CurrentStepID = int.Parse(tObj.ToString());
                                ProcessData.NewStepTool(_CurrentOperationID, _CurrentStepID);
                            }
                        }
                    }

                    // Runs for every band once the marker matched, even when an empty ID cell
                    // meant no record was created.
                    tRow.Cells[1].Value = "";
                }
            }
        }

        private void ultraGrid3_AfterEnterEditMode(object sender, EventArgs e)
        {
			UltraGridRow tRow = ultraGrid3.ActiveRow;

			if (tRow == null)
            {
				return ;
            }

			object tObj = tRow.Cells[1].Value;
			if (tObj != null)
            {
				if (tObj.ToString() == "1")
                {
					// Uses _CurrentOperationID from the last activation in ultraGrid2, not this
					// row's cells.
					ProcessData.NewOperationTool(_CurrentOperationID);

                    tRow.Cells[1].Value = "";
                }
            }
        }

        private void ultraGrid4_AfterEnterEditMode(object sender, EventArgs e)
        {
			UltraGridRow tRow = ultraGrid4.ActiveRow;

			if (tRow == null)
            {
				return ;
            }

			object tObj = tRow.Cells[1].Value;
			if (tObj != null)
            {
				if (tObj.ToString() == "1")
                {
					// NewOBJID runs before the band-specific call. The new step or tool record
					// uses the current IDs left by earlier activations, not this row's cells.
					ProcessData.NewOBJID();

					int bandID = tRow.Band.Index;
					if (bandID == 0)
                    {
						ProcessData.NewStep(_CurrentOperationID);
                    }
					else if (bandID == 1)
                    {
						ProcessData.NewStepTool(_CurrentOperationID, _CurrentStepID);
                    }

                    tRow.Cells[1].Value = "";
                }
            }
        }

        private void ultraGrid5_AfterEnterEditMode(object sender, EventArgs e)
        {
			UltraGridRow tRow = ultraGrid5.ActiveRow;

			if (tRow == null)
            {
				return ;
            }

			object tObj = tRow.Cells[1].Value;
			if (tObj != null)
            {
				if (tObj.ToString() == "1")
                {
					// Uses both current IDs as left by the last activations in ultraGrid2 and
					// ultraGrid4.
					ProcessData.NewStepTool(_CurrentOperationID, _CurrentStepID);

                    tRow.Cells[1].Value = "";
                }
            }
        }

        private void toolStripSetColumnHead_Click(object sender, EventArgs e)
        {
			// Toggles headers on every band of the four bound grids together. The indexes require
			// ultraGrid2 to have four bands and ultraGrid4 two, and no catch guards them.
			if (_ViewColumnHead == 1)
            {
				ultraGrid2.DisplayLayout.Bands[0].ColHeadersVisible = false;
				ultraGrid2.DisplayLayout.Bands[1].ColHeadersVisible = false;
				ultraGrid2.DisplayLayout.Bands[2].ColHeadersVisible = false;
				ultraGrid2.DisplayLayout.Bands[3].ColHeadersVisible = false;

				ultraGrid3.DisplayLayout.Bands[0].ColHeadersVisible = false;

				ultraGrid4.DisplayLayout.Bands[0].ColHeadersVisible = false;
				ultraGrid4.DisplayLayout.Bands[1].ColHeadersVisible = false;

				ultraGrid5.DisplayLayout.Bands[0].ColHeadersVisible = false;

				_ViewColumnHead = 0;
				toolStripSetColumnHead.Text = "显示表头";
            }
            else
            {
				ultraGrid2.DisplayLayout.Bands[0].ColHeadersVisible = true;
				ultraGrid2.DisplayLayout.Bands[1].ColHeadersVisible = true;
				ultraGrid2.DisplayLayout.Bands[2].ColHeadersVisible = true;
				ultraGrid2.DisplayLayout.Bands[3].ColHeadersVisible = true;

				ultraGrid3.DisplayLayout.Bands[0].ColHeadersVisible = true;

				ultraGrid4.DisplayLayout.Bands[0].ColHeadersVisible = true;
				ultraGrid4.DisplayLayout.Bands[1].ColHeadersVisible = true;

				ultraGrid5.DisplayLayout.Bands[0].ColHeadersVisible = true;

				_ViewColumnHead = 1;
				toolStripSetColumnHead.Text = "隐藏表头";
            }
        }

        private void toolStripExpandAll_Click(object sender, EventArgs e)
        {
			////展开Grid中的所有节点
			ultraGrid2.Rows.ExpandAll(true);
			// The true argument makes the expansion recursive, so rows nested under child rows
			// open too.
			ultraGrid4.Rows.ExpandAll(true);
        }

        private void toolStripCollapseAll_Click(object sender, EventArgs e)
        {
			////收起Grid中的所有节点
			ultraGrid2.Rows.CollapseAll(true);
			// Collapsing is recursive as well, so nested rows close along with their parents.
			ultraGrid4.Rows.CollapseAll(true);
        }

        private void menuItemInsertRow_Click(object sender, EventArgs e)
        {
        }

        private void menuItemDeleteRow_Click(object sender, EventArgs e)
        {
			// Deletes the active row of ultraGrid2; with no active row nothing happens.
			UltraGridRow tRow = ultraGrid2.ActiveRow;

			if (tRow == null)
            {
				return ;
            }

			tRow.Delete();
        }

        private void ultraGrid2_MouseUp(object sender, MouseEventArgs e)
        {
            // A right-click opens the insert and delete menu at the click's X and Y.
            if (e.Button == MouseButtons.Right)
            {
				contextMenuStrip1.Show(ultraGrid1, new System.Drawing.Point(e.X, e.Y));
            }
        }
    }
}
