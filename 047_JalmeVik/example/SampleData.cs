using System.Data;

namespace JalmeVikExample
{
	/// <summary>
	/// A small process card: two operations, each with a tool, a step and a step tool, and the
	/// blank rows (new-row mark "1") that the panel fills in to add records.
	/// </summary>
	public static class SampleData
	{
		public static DataSet Create()
		{
			DataSet ds = new DataSet("工艺");
			DataTable oper = Table(ds, "工序", new[] { "OBJID", "NEWFLAG", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12" }, "工序号", "工序名称");
			DataTable operTool = Table(ds, "工序工装", new[] { "OBJID", "NEWFLAG", "OPERID", "F3", "F4" }, "工装名称", "规格");
			DataTable step = Table(ds, "工步", new[] { "OBJID", "NEWFLAG", "OPERID", "F3", "F4" }, "工步号", "工步内容");
			DataTable stepTool = Table(ds, "工步工装", new[] { "OBJID", "NEWFLAG", "STEPID", "OPERID", "F4", "F5" }, "工装名称", "规格");
			ds.Relations.Add("工序-工序工装", oper.Columns[0], operTool.Columns[2]);
			ds.Relations.Add("工序-工步", oper.Columns[0], step.Columns[2]);
			ds.Relations.Add("工步-工步工装", step.Columns[0], stepTool.Columns[2]);

			Add(oper, 1, "", null, null, "10", "下料");
			Add(oper, 2, "", null, null, "20", "车削");
			Add(oper, 3, "1", null, null);
			Add(operTool, 11, "", 1, null, "锯床", "G4025");
			Add(operTool, 12, "", 2, null, "三爪卡盘", "K11-250");
			Add(operTool, 13, "1", 2, null);
			Add(step, 21, "", 1, null, "1", "锯切至长度 120");
			Add(step, 22, "", 2, null, "1", "车外圆 Φ40");
			Add(step, 23, "1", 2, null);
			Add(stepTool, 31, "", 21, 1, "卷尺", "0-3m");
			Add(stepTool, 32, "", 22, 2, "外圆车刀", "YT15");
			Add(stepTool, 33, "1", 22, 2);
			ds.AcceptChanges();
			return ds;
		}

		static DataTable Table(DataSet ds, string name, string[] hidden, params string[] shown)
		{
			DataTable t = ds.Tables.Add(name);
			foreach (string c in hidden)
			{
				t.Columns.Add(c, c == "OBJID" || c == "OPERID" || c == "STEPID" ? typeof(int) : typeof(string));
			}
			foreach (string c in shown)
			{
				t.Columns.Add(c, typeof(string));
			}
			return t;
		}

		static void Add(DataTable t, int id, string flag, object owner, object operation, params string[] shown)
		{
			DataRow r = t.NewRow();
			r[0] = id;
			r[1] = flag;
			if (owner != null) r[2] = owner;
			if (operation != null) r[3] = operation;
			int first = t.Columns.Count - 2;
			for (int i = 0; i < shown.Length; i++) r[first + i] = shown[i];
			t.Rows.Add(r);
		}
	}
}
