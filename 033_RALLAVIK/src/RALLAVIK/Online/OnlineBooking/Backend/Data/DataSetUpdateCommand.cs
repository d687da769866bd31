/*
 * Holds, read-only after construction, one command for BaseDAC.UpdateDataSet: the adapter slot it
 * fills, its SQL text or procedure name, its parameters, its command type and how results flow
 * back into updated rows.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
	public class DataSetUpdateCommand
	{
		public DataSetUpdateCommand(UpdateType updateType, UpdateRowSource rowSource, string command, List<SqlParameter> parameters = null, CommandType commandType = CommandType.Text)
		{
			UpdateType = updateType;
			RowSource = rowSource;
			Command = command;
			Parameters = parameters;
			CommandType = commandType;
		}

		public UpdateType UpdateType { get; private set; }
		public UpdateRowSource RowSource { get; private set; }
		public string Command { get; private set; }
		public List<SqlParameter> Parameters { get; private set; }
		public CommandType CommandType { get; private set; }
	}
}
