using System;
using System.Collections;
using System.Data;
using System.Data.Common; 
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	public class AddressFetcher : OPUSFetcher
	{
		public AddressFetcher() : base()
		{
		}

		#region Address Catalog

		public virtual DataSet GetAddressPostalInfo(int postalCode)
		{
			// create the select statement for the data
			DataSetToUse = new DataSet();
			this.SelectString = "SELECT Postnr, Poststedsnavn, Kommunekode, Fylke, Kommune, Kommunenavn FROM Postadresseregister WHERE Postnr = " + postalCode.ToString();
			// Fetch updated data
			DataSetToUse = new DataSet();
			// Select parameters (values needed to fetch this data)
			this.selectParamsArrList = new ArrayList();
			// Mapping fields to tables in dataset to use
			this.tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "PostalRegister"));
			this.UpdRowSource = UpdateRowSource.Both;
			// Fill-methods = Gets data from database
			this.CmdType = CommandType.Text;
			this.GetData();
			return DataSetToUse;
		}  
 
 
		public virtual DataSet GetAddressPostalInfo(string city)
		{
			// create the select statement for the data
			DataSetToUse = new DataSet();
			this.SelectString = "SELECT Postnr, Poststedsnavn, Kommunekode, Fylke, Kommune, Kommunenavn FROM Postadresseregister WHERE Poststedsnavn = '" + (city ?? "").Replace("'", "''") + "'";
			// Fetch updated data
			DataSetToUse = new DataSet();
			// Select parameters (values needed to fetch this data)
			this.selectParamsArrList = new ArrayList();
			// Mapping fields to tables in dataset to use
			this.tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "PostalRegister"));
			this.UpdRowSource = UpdateRowSource.Both;
			// Fill-methods = Gets data from database
			this.CmdType = CommandType.Text;
			this.GetData();
			return DataSetToUse;
		}
 
 
		public virtual DataSet GetMunicipalityInfo(string MunicipalityCode)
		{
			// create the select statement for the data
			DataSetToUse = new DataSet();
			this.SelectString = "SELECT Top 1 Kommunekode, Fylke, FylkeNavn, Kommune, Kommunenavn FROM Postadresseregister, Fylke  WHERE Postadresseregister.Fylke = Fylke.FylkeNr AND Kommunekode = '" + (MunicipalityCode ?? "").Replace("'", "''") + "'";
			// Fetch updated data
			DataSetToUse = new DataSet();
			// Select parameters (values needed to fetch this data)
			this.selectParamsArrList = new ArrayList();
			// Mapping fields to tables in dataset to use
			this.tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "Municipality"));
			this.UpdRowSource = UpdateRowSource.Both;
			// Fill-methods = Gets data from database
			this.CmdType = CommandType.Text;
			this.GetData();
			return DataSetToUse;
		}
		#endregion
	}
}
