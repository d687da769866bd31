/*
 * Copies the ComputerID, ComputerName, Room_ID and Description columns of a DataRow into fields
 * once, at construction, turning DBNull or a missing row into 0 or an empty string. Afterwards the
 * properties read and write only those fields, so setters never change the row.
 */
using System.Data;

namespace OPUS.Data.Main
{
	/// <summary>
	/// Computer wrapper
	/// </summary>
	public class Computer
	{
		#region Private members

        private DataRow		_drComputer;
        private int			_computerID;
        private string		_computerName = "";
        private string		_description = "";
		private int			_room_ID;

		#endregion

		#region Constructors

        /// <summary>
        /// Chains to the row constructor with null, which gives 0 and empty-string values.
        /// </summary>
        public Computer() : this(null){}

		public Computer(DataRow drComputer)
		{
			IniComputer(drComputer);
		}

		#endregion

		#region Initializing methods

		private void IniComputer(DataRow drComputer)
		{
			_drComputer		 = drComputer;

			_computerID		 = NullToInt("ComputerID");
            _computerName	 = NullToString("ComputerName");
            _room_ID		 = NullToInt("Room_ID");
			_description	 = NullToString("Description");
		}

		#endregion

		private int NullToInt(string column)
		{
			if (_drComputer == null) return 0;

			// Convert.ToInt32 accepts any convertible cell type, e.g. a long 5 or the string "5"
			// both yield 5.
			if(_drComputer[column] != System.DBNull.Value)
				return System.Convert.ToInt32(_drComputer[column]);
			else
				return 0;
		}

		private string NullToString(string column)
		{
			if(_drComputer == null) return "";
			
			if(_drComputer[column] != System.DBNull.Value)
				return _drComputer[column].ToString();
			else
				return "";
		}

		public int ComputerID
		{
			get { return _computerID; }
            set { _computerID = value; }
		}

        public string ComputerName
		{
			get { return _computerName; }
            set { _computerName = value; }
		}

        public string Description
		{
			get { return _description; }
            set { _description = value; }
		}

		public int Room_ID
		{
			get { return _room_ID; }
			set { _room_ID = value; }
		}
	}
}
