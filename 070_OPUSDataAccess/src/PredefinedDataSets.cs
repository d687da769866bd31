// Typed seed tables of the predefined data (OpusDBPredef): an ID column (the row's key where the
// seed gives no other), each table's own columns as the stored procedures and fetchers name them,
// then the version columns; DBModifier leaves ID and the version columns out of the insert.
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
			// The lookup uses the name given to the table's base constructor. If the two strings
			// ever differ, Tables["VAT"] yields null, and the cast hands that null to the caller.
			get { return (VATDataTable)Tables["VAT"]; }
		}

		[Serializable]
		public class VATDataTable : DataTable
		{
			public VATDataTable() : base("VAT")
			{
				// Rows.Add fills the columns by position in the order they are added here. Each
				// AddXRow method must therefore pass its values in exactly this sequence, and a
				// column inserted here needs its value inserted at the same place in that call.
				Columns.Add("ID", typeof(int));
				Columns.Add("VATID", typeof(int));
				Columns.Add("VATName", typeof(string));
				// A decimal column keeps the value exact, so a figure such as 0.25 is stored
				// without binary rounding.
				Columns.Add("VATValue", typeof(decimal));
				// Every table in this file ends with the same five version columns, in the same
				// order and with the same types: short, short, int, short, short.
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				// Setting the key makes VATID unique and non-null. Adding a second row with the
				// same VATID throws a ConstraintException instead of storing a duplicate.
				PrimaryKey = new[] { Columns["VATID"] };
			}

			public DataRow AddVATRow(int VATID, string VATName, decimal VATValue, short AppVer, short DBVer, int OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				// VATID is passed twice and fills both ID and VATID, so AddVATRow(3, ...) yields a
				// row with ID 3 and VATID 3. The call returns the row already added to the table.
				return Rows.Add(VATID, VATID, VATName, VATValue, AppVer, DBVer, OpusBuild, ExpAppVer, ExpDBVer);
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
				Columns.Add("ID", typeof(int));
				Columns.Add("TreatmentColourID", typeof(int));
				Columns.Add("ColourCode", typeof(string));
				Columns.Add("ColourName", typeof(string));
				Columns.Add("PrintOutText", typeof(string));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				// The key is TreatmentColourID, not ID, as in every table here. ID carries no
				// constraint of its own, so only the key column stops a duplicate seed row.
				PrimaryKey = new[] { Columns["TreatmentColourID"] };
			}

			public DataRow AddTreatmentColourRow(int TreatmentColourID, string ColourCode, string ColourName, string PrintOutText, short AppVer, short DBVer, int OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				// As in the VAT table, the single TreatmentColourID argument lands in both ID and
				// TreatmentColourID. The remaining arguments follow in column order, giving ten
				// values for ten columns.
				return Rows.Add(TreatmentColourID, TreatmentColourID, ColourCode, ColourName, PrintOutText, AppVer, DBVer, OpusBuild, ExpAppVer, ExpDBVer);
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
				Columns.Add("ID", typeof(int));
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
				// Values bind by position. A column added above without its argument here would
				// shift the later values into the wrong columns or, where the types clash, make
				// Rows.Add throw.
				return Rows.Add(MeasurementID, MeasurementID, MeasurementName, AppVer, DBVer, OpusBuild, ExpAppVer, ExpDBVer);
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
				Columns.Add("ID", typeof(int));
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
				// The same doubling applies: the STBPatientGroupsID argument fills both ID and the
				// key, followed by Code and Text.
				return Rows.Add(STBPatientGroupsID, STBPatientGroupsID, Code, Text, AppVer, DBVer, OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}

	// The seed tables OpusDBPredef.Setting/.PermissionEntity fill: an ID column first (DBModifier leaves it out of the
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
				// From this table on, ID is a separate column value from the key. It is filled
				// from its own argument instead of copied from the key.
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
				// With 13 columns, Columns.Count - 6 gives 7. The written values are SettingID
				// through Description, while ID and the five version columns stay out.
				PrimaryKey = new[] { Columns["SettingID"] };
			}

			public DataRow AddSettingRow(int ID, int SettingID, int SettingGroupCode, int SettingCode, short SettingType, string SettingDataType, string DefaultValue, string Description, short AppVer, short DBVer, int OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				// The caller supplies both ID and SettingID, so a row may carry an ID that differs
				// from its key. Only SettingID is checked for uniqueness.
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
				// This table also has 13 columns, so 13 - 6 = 7 columns are written:
				// PermissionEntityID through SortOrder.
				PrimaryKey = new[] { Columns["PermissionEntityID"] };
			}

			public DataRow AddPermissionEntityRow(OPUS.Main.Entity ID, OPUS.Main.Entity PermissionEntityID, OPUS.Main.PermissionType PermissionType_ID, OPUS.Main.EntityGroup PermissionEntityGroup_ID, string Name, string Description, int DefaultPermission, int SortOrder, short AppVer, short DBVer, OPUS.Main.OpusBuild OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				// Each enum argument is cast to int before Rows.Add, so the int columns receive
				// ints. ID and PermissionEntityID are both Entity values, and the same member can
				// fill both.
				return Rows.Add((int)ID, (int)PermissionEntityID, (int)PermissionType_ID, (int)PermissionEntityGroup_ID, Name, Description, DefaultPermission, SortOrder, AppVer, DBVer, (int)OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}

	// ItemCode's own columns as the procedures join them (ItemCodeID, ItemCodeGroup_ID) and as
	// Update1174 (OpusUpdate.Updates1153To1234) writes them (FullName gets the resource's right text, as the
	// seed's first text does; ShortName). ItemCodeGroup and TreatmentCode (OpusDBPredef.PhoneTypeAndItemCodeGroup/.TreatmentCode) below.
	[Serializable]
	public partial class DSItemCode : DataSet
	{
		/// <summary>
		/// A new DSItemCode holds the ItemCode table alone. The two table classes nested below are
		/// types declared in this class, not tables of the set.
		/// </summary>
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
				// ItemCode has 10 columns, so Columns.Count - 6 leaves 4 written columns:
				// ItemCodeID, ItemCodeGroup_ID, FullName and ShortName.
				PrimaryKey = new[] { Columns["ItemCodeID"] };
			}

			public DataRow AddItemCodeRow(int ID, int ItemCodeID, int ItemCodeGroup_ID, string FullName, string ShortName, short AppVer, short DBVer, OPUS.Main.OpusBuild OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				// Only OpusBuild needs a cast here, since the other arguments already have their
				// column types.
				return Rows.Add(ID, ItemCodeID, ItemCodeGroup_ID, FullName, ShortName, AppVer, DBVer, (int)OpusBuild, ExpAppVer, ExpDBVer);
			}
		}

		// ItemCodeGroup's columns as the fetchers read them (ItemCodeGroupID, FullName, ShortName,
		// ColourInScheduler), its group type (eItemCodeGroupType) in Type as TreatmentCode keeps
		// its own; the 0 the seed writes before the scheduler colour is named in no file: Colour,
		// the plain colour beside ColourInScheduler (as EmployeeActor keeps its Colour).
		[Serializable]
		public class ItemCodeGroupDataTable : DataTable
		{
			public ItemCodeGroupDataTable() : base("ItemCodeGroup")
			{
				Columns.Add("ID", typeof(int));
				Columns.Add("ItemCodeGroupID", typeof(int));
				Columns.Add("FullName", typeof(string));
				Columns.Add("ShortName", typeof(string));
				Columns.Add("Colour", typeof(int));
				Columns.Add("ColourInScheduler", typeof(int));
				Columns.Add("Type", typeof(int));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				// ItemCodeGroup has 12 columns, so 12 - 6 = 6 columns are written:
				// ItemCodeGroupID, FullName, ShortName, Colour, ColourInScheduler and Type.
				PrimaryKey = new[] { Columns["ItemCodeGroupID"] };
			}

			public DataRow AddItemCodeGroupRow(int ID, int ItemCodeGroupID, string FullName, string ShortName, int Colour, int ColourInScheduler, OPUS.Main.eItemCodeGroupType Type, short AppVer, short DBVer, OPUS.Main.OpusBuild OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				// Type arrives as an eItemCodeGroupType and is stored as its int value. Colour and
				// ColourInScheduler are plain ints passed through as given.
				return Rows.Add(ID, ItemCodeGroupID, FullName, ShortName, Colour, ColourInScheduler, (int)Type, AppVer, DBVer, (int)OpusBuild, ExpAppVer, ExpDBVer);
			}
		}

		// TreatmentCode's columns as the procedures and Update1174 read them (TreatmentCodeID,
		// FullName, ShortName, Type: 022's eTreatmentCodeType) and AppliesToArea, the eAppliesToArea
		// bits OpusConvert.Convert6045 tests (1 no area, 2 tooth, 4 surface ...).
		[Serializable]
		public class TreatmentCodeDataTable : DataTable
		{
			public TreatmentCodeDataTable() : base("TreatmentCode")
			{
				Columns.Add("ID", typeof(int));
				Columns.Add("TreatmentCodeID", typeof(int));
				Columns.Add("FullName", typeof(string));
				Columns.Add("ShortName", typeof(string));
				// Because AppliesToArea holds bits, one row can name several areas. For example, 2
				// | 4 = 6 marks tooth and surface together.
				Columns.Add("AppliesToArea", typeof(int));
				Columns.Add("Type", typeof(int));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				PrimaryKey = new[] { Columns["TreatmentCodeID"] };
			}

			public DataRow AddTreatmentCodeRow(int ID, int TreatmentCodeID, string FullName, string ShortName, int AppliesToArea, OPUS.Main.eTreatmentCodeType Type, short AppVer, short DBVer, OPUS.Main.OpusBuild OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				// Type and OpusBuild are the two enum arguments cast to int. FullName, ShortName,
				// AppliesToArea and Type follow the column order above.
				return Rows.Add(ID, TreatmentCodeID, FullName, ShortName, AppliesToArea, (int)Type, AppVer, DBVer, (int)OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}


	// PhoneType (dropped at 7.1 build 1886, where its seed expires): the seed's fourth value is
	// the number the procedures store in Phone.PhoneType_ID (1 work, 2 home, 3 fax, 4 mobile), so
	// it is the key PhoneTypeID; the resource's left text is the short name, as ItemCode's is.
	[Serializable]
	public partial class DSPhoneType : DataSet
	{
		public DSPhoneType()
		{
			DataSetName = "DSPhoneType";
			Tables.Add(new PhoneTypeDataTable());
		}

		[Serializable]
		public class PhoneTypeDataTable : DataTable
		{
			public PhoneTypeDataTable() : base("PhoneType")
			{
				// PhoneType puts its texts before its key. PhoneTypeID is the fourth column,
				// whereas in the other tables the key comes right after ID.
				Columns.Add("ID", typeof(int));
				Columns.Add("ShortName", typeof(string));
				Columns.Add("FullName", typeof(string));
				Columns.Add("PhoneTypeID", typeof(int));
				Columns.Add("AppVer", typeof(short));
				Columns.Add("DBVer", typeof(short));
				Columns.Add("OpusBuild", typeof(int));
				Columns.Add("ExpAppVer", typeof(short));
				Columns.Add("ExpDBVer", typeof(short));
				// With 9 columns, Columns.Count - 6 leaves 3 written columns: ShortName, FullName
				// and PhoneTypeID.
				PrimaryKey = new[] { Columns["PhoneTypeID"] };
			}

			public DataRow AddPhoneTypeRow(int ID, string ShortName, string FullName, int PhoneTypeID, short AppVer, short DBVer, OPUS.Main.OpusBuild OpusBuild, short ExpAppVer, short ExpDBVer)
			{
				// The arguments keep the same texts-first order: ID, both names, then the phone
				// type number. A repeated PhoneTypeID throws on the key.
				return Rows.Add(ID, ShortName, FullName, PhoneTypeID, AppVer, DBVer, (int)OpusBuild, ExpAppVer, ExpDBVer);
			}
		}
	}
}
