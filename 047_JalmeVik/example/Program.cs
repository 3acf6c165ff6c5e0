using System;
using System.Data;
using System.Windows.Forms;
using JalmeVik.Core;
using JalmeVik.UIForm;

namespace JalmeVikExample
{
	/// <summary>
	/// Opens the process-data panel in a window on a small process card; when the window closes,
	/// prints the rows that were added, changed or deleted.
	/// </summary>
	static class Program
	{
		[STAThread]
		static int Main()
		{
			Application.EnableVisualStyles();
			DataSet ds = SampleData.Create();
			TdxProcessDataBase data = new TdxFabProcessData(ds);

			FabProcessDataForm panel = new FabProcessDataForm();
			if (panel.InitForm(ref data) == 0)
			{
				Console.WriteLine("InitForm failed");
				return 1;
			}

			Form window = new Form { Text = "JalmeVik - " + panel.Text, ClientSize = panel.ClientSize };
			panel.Dock = DockStyle.Fill;
			window.Controls.Add(panel);
			Application.Run(window);

			DataSet changes = ds.GetChanges();
			if (changes == null)
			{
				Console.WriteLine("nothing edited");
				return 0;
			}
			foreach (DataTable t in changes.Tables)
			{
				foreach (DataRow r in t.Rows)
				{
					if (r.RowState == DataRowState.Unchanged) continue;
					DataRowVersion v = r.RowState == DataRowState.Deleted ? DataRowVersion.Original : DataRowVersion.Current;
					string[] values = new string[t.Columns.Count];
					for (int i = 0; i < values.Length; i++) values[i] = Convert.ToString(r[i, v]);
					Console.WriteLine(t.TableName + " " + r.RowState + ": " + string.Join(" | ", values));
				}
			}
			return 0;
		}
	}
}
