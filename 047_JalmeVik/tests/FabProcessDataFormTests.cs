using System;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using JalmeVik.Core;
using JalmeVik.UIForm;
using JalmeVikExample;
using Xunit;

/// <summary>The panel on the example's process card, in a window under Xvfb: a row is added by
/// editing a blank row (new-row mark "1"), and deleted from the context menu.</summary>
public class FabProcessDataFormTests
{
	static T Field<T>(object o, string name) =>
		(T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o);

	static FabProcessDataForm Open(DataSet ds)
	{
		TdxProcessDataBase data = new TdxFabProcessData(ds);
		var panel = new FabProcessDataForm();
		Assert.Equal(1, panel.InitForm(ref data));
		var window = new Form();
		panel.Dock = DockStyle.Fill;
		window.Controls.Add(panel);
		window.Show();
		Field<ToolStripButton>(panel, "toolStripExpandAll").PerformClick();
		Application.DoEvents();
		return panel;
	}

	/// <summary>The shown row of the operation tree (band 0 operations, 2 steps) that matches.</summary>
	static UltraGridRow Shown(UltraGrid grid, int band, Func<UltraGridRow, bool> match) =>
		((DataGridView)grid).Rows.Cast<DataGridViewRow>().Select(r => r.Tag as UltraGridRow)
			.First(r => r != null && r.Band.Index == band && match(r));

	static void Edit(UltraGrid grid, UltraGridRow row)
	{
		grid.ActiveRow = row;
		grid.BeginEdit(true);
		grid.EndEdit();
		Application.DoEvents();
	}

	[Fact]
	public void EditingBlankRows_AddsANewOperationAndANewStepWithNewIds()
	{
		DataSet ds = SampleData.Create();
		var panel = Open(ds);
		var grid = Field<UltraGrid>(panel, "ultraGrid2");

		Edit(grid, Shown(grid, 0, r => r.Cells[1].Value.ToString() == "1"));
		Edit(grid, Shown(grid, 2, r => r.Cells[1].Value.ToString() == "1"));

		// The edited blank rows (operation 3, step 23 of operation 2) are records now; a new blank
		// row with the next free id follows each.
		Assert.Equal("", ds.Tables["工序"].Select("OBJID = 3")[0][1]);
		Assert.Equal("", ds.Tables["工步"].Select("OBJID = 23")[0][1]);
		DataRow newOperation = ds.Tables["工序"].Select("", "", DataViewRowState.Added).Single();
		DataRow newStep = ds.Tables["工步"].Select("", "", DataViewRowState.Added).Single();
		Assert.Equal(new object[] { 34, "1" }, newOperation.ItemArray.Take(2));
		Assert.Equal(new object[] { 35, "1", 2 }, newStep.ItemArray.Take(3));
	}

	[Fact]
	public void DeleteRow_DeletesTheActiveOperation()
	{
		DataSet ds = SampleData.Create();
		var panel = Open(ds);
		var grid = Field<UltraGrid>(panel, "ultraGrid2");

		grid.ActiveRow = Shown(grid, 0, r => r.Cells[0].Value.Equals(2));
		Field<ToolStripMenuItem>(panel, "menuItemDeleteRow").PerformClick();
		Application.DoEvents();

		Assert.Equal(DataRowState.Deleted, ds.Tables["工序"].Rows[1].RowState);
		Assert.Equal(new[] { 1, 3 }, grid.Rows.Cast<UltraGridRow>().Select(r => (int)r.Cells[0].Value));
	}
}
