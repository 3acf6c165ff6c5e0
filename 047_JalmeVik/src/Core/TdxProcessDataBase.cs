using System;
using System.Data;

namespace JalmeVik.Core
{
	/// <summary>
	/// The data of a process card: its data set, whether the data is valid (1) or not (0), and the
	/// generator of object IDs. Column 0 of every table holds the object ID; new IDs continue from
	/// the largest one the data set held.
	/// </summary>
	public class TdxProcessDataBase
	{
		public DataSet ProcessDataSet;
		public int IsValidData;
		public string MessageTitle = "工艺数据";

		int _LastOBJID;

		public TdxProcessDataBase(DataSet dataSet)
		{
			ProcessDataSet = dataSet;
			IsValidData = dataSet != null ? 1 : 0;

			if (dataSet == null)
			{
				return;
			}

			foreach (DataTable tTable in dataSet.Tables)
			{
				foreach (DataRow tRow in tTable.Rows)
				{
					int tID;
					if (tTable.Columns.Count > 0 && int.TryParse(tRow[0].ToString(), out tID) && tID > _LastOBJID)
					{
						_LastOBJID = tID;
					}
				}
			}
		}

		public int NewOBJID()
		{
			_LastOBJID++;
			return _LastOBJID;
		}
	}
}
