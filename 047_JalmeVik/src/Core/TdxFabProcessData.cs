using System;
using System.Data;

namespace JalmeVik.Core
{
	/// <summary>
	/// The fabrication process data: the tables of operations (工序), operation tooling (工序工装),
	/// steps (工步) and step tooling (工步工装). A table name is empty when the data set lacks that
	/// table; without the operation table the data is not valid.
	/// Every table's column 0 is the object ID and column 1 the new-row mark: "1" marks the blank
	/// row that the user fills in to add a record. Column 2 holds the owner's ID (the operation, or
	/// for step tooling the step), and column 3 of step tooling the operation.
	/// </summary>
	public class TdxFabProcessData : TdxProcessDataBase
	{
		public string OperationTableName = string.Empty;
		public string OperToolTableName = string.Empty;
		public string StepTableName = string.Empty;
		public string StepToolTableName = string.Empty;

		public TdxFabProcessData(DataSet dataSet) : base(dataSet)
		{
			OperationTableName = TableName("工序");
			OperToolTableName = TableName("工序工装");
			StepTableName = TableName("工步");
			StepToolTableName = TableName("工步工装");

			if (OperationTableName == string.Empty)
			{
				IsValidData = 0;
			}
		}

		string TableName(string name)
		{
			return ProcessDataSet != null && ProcessDataSet.Tables.Contains(name) ? name : string.Empty;
		}

		////新建空白行，返回其ID
		public int NewOperation()
		{
			return NewRow(OperationTableName);
		}

		public int NewOperationTool(int operationID)
		{
			return NewRow(OperToolTableName, operationID);
		}

		public int NewStep(int operationID)
		{
			return NewRow(StepTableName, operationID);
		}

		public int NewStepTool(int operationID, int stepID)
		{
			return NewRow(StepToolTableName, stepID, operationID);
		}

		int NewRow(string tableName, params int[] ownerIDs)
		{
			DataTable tTable = ProcessDataSet.Tables[tableName];
			DataRow tRow = tTable.NewRow();

			int tID = NewOBJID();
			tRow[0] = tID;
			tRow[1] = "1";
			for (int i = 0; i < ownerIDs.Length; i++)
			{
				tRow[2 + i] = ownerIDs[i];
			}

			tTable.Rows.Add(tRow);
			return tID;
		}
	}
}
