// Typed seed tables of the predefined data (OpusDBPredef): each table's own columns as the
// stored procedures and fetchers name them, then the version columns DBModifier leaves out
// of the insert (AppVer, DBVer, OpusBuild, ExpAppVer, ExpDBVer).
using System;
using System.Data;

namespace OPUS.DataAccess
{
	[Serializable]
	public partial class DSVAT : DataSet
	{
		public DSVAT()
		{
			DataSetName = "DSVAT";
			Tables.Add(new VATDataTable());
		}

		public VATDataTable VAT
		{
			get { return (VATDataTable)Tables["VAT"]; }
		}

		[Serializable]
		public class VATDataTable : DataTable
		{
			public VATDataTable() : base("VAT")
			{
				Columns.Add("VATID", typeof(int));
				Columns.Add("VATName", typeof(string));
				Columns.Add("VATValue", typeof(decimal));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				PrimaryKey = new[] { Columns["VATID"] };
			}

			public DataRow AddVATRow(int VATID, string VATName, decimal VATValue, short AppVer, short DBVer, int OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				return Rows.Add(VATID, VATName, VATValue, AppVer, DBVer, OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}

	[Serializable]
	public partial class DSTreatmentColour : DataSet
	{
		public DSTreatmentColour()
		{
			DataSetName = "DSTreatmentColour";
			Tables.Add(new TreatmentColourDataTable());
		}

		public TreatmentColourDataTable TreatmentColour
		{
			get { return (TreatmentColourDataTable)Tables["TreatmentColour"]; }
		}

		[Serializable]
		public class TreatmentColourDataTable : DataTable
		{
			public TreatmentColourDataTable() : base("TreatmentColour")
			{
				Columns.Add("TreatmentColourID", typeof(int));
				Columns.Add("ColourCode", typeof(string));
				Columns.Add("ColourName", typeof(string));
				Columns.Add("PrintOutText", typeof(string));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				PrimaryKey = new[] { Columns["TreatmentColourID"] };
			}

			public DataRow AddTreatmentColourRow(int TreatmentColourID, string ColourCode, string ColourName, string PrintOutText, short AppVer, short DBVer, int OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				return Rows.Add(TreatmentColourID, ColourCode, ColourName, PrintOutText, AppVer, DBVer, OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}

	[Serializable]
	public partial class Measurement : DataSet
	{
		public Measurement()
		{
			DataSetName = "Measurement";
			Tables.Add(new MeasurementDataTable());
		}

		[Serializable]
		public class MeasurementDataTable : DataTable
		{
			public MeasurementDataTable() : base("Measurement")
			{
				Columns.Add("MeasurementID", typeof(int));
				Columns.Add("MeasurementName", typeof(string));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				PrimaryKey = new[] { Columns["MeasurementID"] };
			}

			public DataRow AddMeasurementRow(int MeasurementID, string MeasurementName, short AppVer, short DBVer, int OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				return Rows.Add(MeasurementID, MeasurementName, AppVer, DBVer, OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}

	[Serializable]
	public partial class DSSTBPatientGroups : DataSet
	{
		public DSSTBPatientGroups()
		{
			DataSetName = "DSSTBPatientGroups";
			Tables.Add(new STBPatientGroupsDataTable());
		}

		public STBPatientGroupsDataTable STBPatientGroups
		{
			get { return (STBPatientGroupsDataTable)Tables["STBPatientGroups"]; }
		}

		[Serializable]
		public class STBPatientGroupsDataTable : DataTable
		{
			public STBPatientGroupsDataTable() : base("STBPatientGroups")
			{
				Columns.Add("STBPatientGroupsID", typeof(int));
				Columns.Add("Code", typeof(string));
				Columns.Add("Text", typeof(string));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				PrimaryKey = new[] { Columns["STBPatientGroupsID"] };
			}

			public DataRow AddSTBPatientGroupsRow(int STBPatientGroupsID, string Code, string Text, short AppVer, short DBVer, int OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				return Rows.Add(STBPatientGroupsID, Code, Text, AppVer, DBVer, OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}

	// The seed tables OpusDBPredef.2/.3 fill: an ID column first (DBModifier leaves it out of the
	// insert with the five version columns, so Columns.Count - 6 is the number of columns it
	// writes), then the table's own columns as its stored procedures and views name them.
	[Serializable]
	public partial class DSSetting : DataSet
	{
		public DSSetting()
		{
			DataSetName = "DSSetting";
			Tables.Add(new SettingDataTable());
		}

		public SettingDataTable Setting
		{
			get { return (SettingDataTable)Tables["Setting"]; }
		}

		[Serializable]
		public class SettingDataTable : DataTable
		{
			public SettingDataTable() : base("Setting")
			{
				Columns.Add("ID", typeof(int));
				Columns.Add("SettingID", typeof(int));
				Columns.Add("SettingGroupCode", typeof(int));
				Columns.Add("SettingCode", typeof(int));
				Columns.Add("SettingType", typeof(short));
				Columns.Add("SettingDataType", typeof(string));
				Columns.Add("DefaultValue", typeof(string));
				Columns.Add("Description", typeof(string));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				PrimaryKey = new[] { Columns["SettingID"] };
			}

			public DataRow AddSettingRow(int ID, int SettingID, int SettingGroupCode, int SettingCode, short SettingType, string SettingDataType, string DefaultValue, string Description, short AppVer, short DBVer, int OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				return Rows.Add(ID, SettingID, SettingGroupCode, SettingCode, SettingType, SettingDataType, DefaultValue, Description, AppVer, DBVer, OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}

	[Serializable]
	public partial class DSPermissionEntity : DataSet
	{
		public DSPermissionEntity()
		{
			DataSetName = "DSPermissionEntity";
			Tables.Add(new PermissionEntityDataTable());
		}

		public PermissionEntityDataTable PermissionEntity
		{
			get { return (PermissionEntityDataTable)Tables["PermissionEntity"]; }
		}

		[Serializable]
		public class PermissionEntityDataTable : DataTable
		{
			public PermissionEntityDataTable() : base("PermissionEntity")
			{
				Columns.Add("ID", typeof(int));
				Columns.Add("PermissionEntityID", typeof(int));
				Columns.Add("PermissionType_ID", typeof(int));
				Columns.Add("PermissionEntityGroup_ID", typeof(int));
				Columns.Add("Name", typeof(string));
				Columns.Add("Description", typeof(string));
				Columns.Add("DefaultPermission", typeof(int));
				Columns.Add("SortOrder", typeof(int));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				PrimaryKey = new[] { Columns["PermissionEntityID"] };
			}

			public DataRow AddPermissionEntityRow(OPUS.Main.Entity ID, OPUS.Main.Entity PermissionEntityID, OPUS.Main.PermissionType PermissionType_ID, OPUS.Main.EntityGroup PermissionEntityGroup_ID, string Name, string Description, int DefaultPermission, int SortOrder, short AppVer, short DBVer, OPUS.Main.OpusBuild OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				return Rows.Add((int)ID, (int)PermissionEntityID, (int)PermissionType_ID, (int)PermissionEntityGroup_ID, Name, Description, DefaultPermission, SortOrder, AppVer, DBVer, (int)OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}

	// ItemCode's own columns as the procedures join them (ItemCodeID, ItemCodeGroup_ID) and as
	// Update1174 (OpusUpdate.2.3) writes them (FullName gets the resource's right text, as the
	// seed's first text does; ShortName). Only the ItemCode table: the ItemCodeGroup and
	// TreatmentCode seeds (OpusDBPredef.4/.6) wait for enum members of their own.
	[Serializable]
	public partial class DSItemCode : DataSet
	{
		public DSItemCode()
		{
			DataSetName = "DSItemCode";
			Tables.Add(new ItemCodeDataTable());
		}

		public ItemCodeDataTable ItemCode
		{
			get { return (ItemCodeDataTable)Tables["ItemCode"]; }
		}

		[Serializable]
		public class ItemCodeDataTable : DataTable
		{
			public ItemCodeDataTable() : base("ItemCode")
			{
				Columns.Add("ID", typeof(int));
				Columns.Add("ItemCodeID", typeof(int));
				Columns.Add("ItemCodeGroup_ID", typeof(int));
				Columns.Add("FullName", typeof(string));
				Columns.Add("ShortName", typeof(string));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				PrimaryKey = new[] { Columns["ItemCodeID"] };
			}

			public DataRow AddItemCodeRow(int ID, int ItemCodeID, int ItemCodeGroup_ID, string FullName, string ShortName, short AppVer, short DBVer, OPUS.Main.OpusBuild OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				return Rows.Add(ID, ItemCodeID, ItemCodeGroup_ID, FullName, ShortName, AppVer, DBVer, (int)OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}
}
