// The core of the generated export table adapter PatientTableAdapter, whose Insert/Update/Delete pieces fill
// its commands' parameters by position: the commands name their parameters
// in the order the pieces fill them (the WHERE clause of Update and Delete compares the original values,
// a nullable one by its IsNull_ flag); the connection as BusinessTableAdapter's (the export's file).
using System.Data;
using System.Data.Common;
using System.Data.OleDb;

namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters
{
	public partial class PatientTableAdapter
	{
		/// <summary>
		/// The patient adapter for the export file, built on the first read of Adapter and reused
		/// for every later read. Its table mapping and its INSERT and UPDATE commands are therefore
		/// set up once per instance of this class, and each of those commands keeps the connection
		/// that Connection returned while InitAdapter ran.
		/// </summary>
		private OleDbDataAdapter _adapter;
		/// <summary>
		/// Holds either the connection passed to the Connection setter or the one the getter
		/// creates from the export connection string. It starts as null, so the first read of
		/// Connection decides which connection the commands will use, unless the setter has run
		/// before that read.
		/// </summary>
		private OleDbConnection _connection;

		/// <summary>
		/// Lazy accessor for the data adapter. Callers go through this property rather than the
		/// field, so the mapping and the commands exist before any Fill or Update needs them.
		/// </summary>
		private OleDbDataAdapter Adapter
		{
			get
			{
				// On the first read _adapter is still null, and InitAdapter builds and assigns it.
				// Every later read skips this branch and returns the same adapter, with the same
				// command objects and parameter lists, so InitAdapter runs at most once for each
				// adapter built.
				if (_adapter == null)
					InitAdapter();
				return _adapter;
			}
		}

		/// <summary>
		/// Connection shared by every command InitAdapter creates. The getter builds it from the
		/// export connection string only when nothing has been set. Callers that point the adapter
		/// at a different export file must assign this property before the first read of Adapter,
		/// because the commands take the connection object when InitAdapter constructs them.
		/// </summary>
		internal OleDbConnection Connection
		{
			get
			{
				// Creating the OleDbConnection does not open it. A DbDataAdapter opens a closed
				// connection for a Fill or Update and closes it again afterwards, so the file is
				// held only while such a call runs. Later reads return this same object rather
				// than a new connection.
				if (_connection == null)
					_connection = new OleDbConnection(OPUS.DataAccess.Properties.Settings.Default.OPUSExportConnectionString);
				return _connection;
			}
			// Stores the value and nothing more: commands already created by InitAdapter keep the
			// connection they were given. Assigning null makes the next get create a fresh
			// connection from the settings string, but that new connection also reaches the
			// commands only if InitAdapter has not yet run.
			set { _connection = value; }
		}

		/// <summary>
		/// Fills the new adapter in three steps: the table mapping, then the INSERT command and its
		/// parameters, then the UPDATE command and its parameters. OLE DB commands mark their
		/// values with positional question marks, and the parameter names play no part in binding.
		/// For each command, the order of the AddParameter calls must therefore match the order of
		/// the markers in its SQL text exactly.
		/// </summary>
		private void InitAdapter()
		{
			// The field is assigned before it is configured. The Adapter getter sees a non-null
			// adapter once this statement has run.
			_adapter = new OleDbDataAdapter();
			// Rows that a Fill reads under the default source table name "Table" land in the
			// DataTable named "Patient". During an update, the adapter uses this mapping to relate
			// the Patient table's columns to the source columns named in the parameters below.
			DataTableMapping tableMapping = new DataTableMapping("Table", "Patient");
			// Each of the 79 column mappings in this list pairs identical source and dataset
			// names, so no column is renamed on the way in or out. The list is still the place to
			// reconcile a name that differs between the export file and the DataTable. A column
			// added to the table should also appear here, in the INSERT and UPDATE texts, and in
			// the parameter lists, each at its matching position.
			tableMapping.ColumnMappings.Add("ActorID", "ActorID");
			tableMapping.ColumnMappings.Add("RegDate", "RegDate");
			tableMapping.ColumnMappings.Add("RevDate", "RevDate");
			tableMapping.ColumnMappings.Add("Active", "Active");
			tableMapping.ColumnMappings.Add("Notes", "Notes");
			tableMapping.ColumnMappings.Add("CreationType", "CreationType");
			tableMapping.ColumnMappings.Add("Country", "Country");
			tableMapping.ColumnMappings.Add("HaveNBActor", "HaveNBActor");
			tableMapping.ColumnMappings.Add("Email", "Email");
			tableMapping.ColumnMappings.Add("OrgNo", "OrgNo");
			tableMapping.ColumnMappings.Add("CompanyName", "CompanyName");
			tableMapping.ColumnMappings.Add("Title", "Title");
			tableMapping.ColumnMappings.Add("LastName", "LastName");
			tableMapping.ColumnMappings.Add("FirstName", "FirstName");
			tableMapping.ColumnMappings.Add("Initials", "Initials");
			tableMapping.ColumnMappings.Add("BirthDate", "BirthDate");
			tableMapping.ColumnMappings.Add("PersonalNo", "PersonalNo");
			tableMapping.ColumnMappings.Add("Sex", "Sex");
			tableMapping.ColumnMappings.Add("Profession", "Profession");
			tableMapping.ColumnMappings.Add("AccountType", "AccountType");
			tableMapping.ColumnMappings.Add("AccountNumber", "AccountNumber");
			tableMapping.ColumnMappings.Add("Specialist", "Specialist");
			tableMapping.ColumnMappings.Add("RespEmployee_ID", "RespEmployee_ID");
			tableMapping.ColumnMappings.Add("RespBusiness_ID", "RespBusiness_ID");
			tableMapping.ColumnMappings.Add("CustomerNo", "CustomerNo");
			tableMapping.ColumnMappings.Add("Protected", "Protected");
			tableMapping.ColumnMappings.Add("SocialSecurityOfficeNo", "SocialSecurityOfficeNo");
			tableMapping.ColumnMappings.Add("Home", "Home");
			tableMapping.ColumnMappings.Add("Work", "Work");
			tableMapping.ColumnMappings.Add("Fax", "Fax");
			tableMapping.ColumnMappings.Add("Mobile", "Mobile");
			tableMapping.ColumnMappings.Add("Address1", "Address1");
			tableMapping.ColumnMappings.Add("Address2", "Address2");
			tableMapping.ColumnMappings.Add("City", "City");
			tableMapping.ColumnMappings.Add("PostalCode", "PostalCode");
			tableMapping.ColumnMappings.Add("MunicipalityCode", "MunicipalityCode");
			tableMapping.ColumnMappings.Add("AddressDiffer", "AddressDiffer");
			tableMapping.ColumnMappings.Add("PreLastName", "PreLastName");
			tableMapping.ColumnMappings.Add("Speciality", "Speciality");
			tableMapping.ColumnMappings.Add("ExaminationDate", "ExaminationDate");
			tableMapping.ColumnMappings.Add("OPGDate", "OPGDate");
			tableMapping.ColumnMappings.Add("BWDate", "BWDate");
			tableMapping.ColumnMappings.Add("XRayDate", "XRayDate");
			tableMapping.ColumnMappings.Add("NBHealth", "NBHealth");
			tableMapping.ColumnMappings.Add("AnaesthesiaWanted", "AnaesthesiaWanted");
			tableMapping.ColumnMappings.Add("BoxNo", "BoxNo");
			tableMapping.ColumnMappings.Add("LastParodontitisRisk", "LastParodontitisRisk");
			tableMapping.ColumnMappings.Add("LastTechnicalRisk", "LastTechnicalRisk");
			tableMapping.ColumnMappings.Add("LastGeneralRisk", "LastGeneralRisk");
			tableMapping.ColumnMappings.Add("RegMoved", "RegMoved");
			tableMapping.ColumnMappings.Add("RegQuitted", "RegQuitted");
			tableMapping.ColumnMappings.Add("RegDeceased", "RegDeceased");
			tableMapping.ColumnMappings.Add("LastCariesRisk", "LastCariesRisk");
			tableMapping.ColumnMappings.Add("ShortNotice", "ShortNotice");
			tableMapping.ColumnMappings.Add("NotCalledByPlan", "NotCalledByPlan");
			tableMapping.ColumnMappings.Add("NotCalledByDelay", "NotCalledByDelay");
			tableMapping.ColumnMappings.Add("SMS", "SMS");
			tableMapping.ColumnMappings.Add("OrthoRecord", "OrthoRecord");
			tableMapping.ColumnMappings.Add("OrthoRetention", "OrthoRetention");
			tableMapping.ColumnMappings.Add("EconomicResp_ID", "EconomicResp_ID");
			tableMapping.ColumnMappings.Add("ShowPhone_ID", "ShowPhone_ID");
			tableMapping.ColumnMappings.Add("OrthoActive", "OrthoActive");
			tableMapping.ColumnMappings.Add("OrthoActiveDate", "OrthoActiveDate");
			tableMapping.ColumnMappings.Add("OrthoRetDate", "OrthoRetDate");
			tableMapping.ColumnMappings.Add("ActorType", "ActorType");
			tableMapping.ColumnMappings.Add("TS_MainActor", "TS_MainActor");
			tableMapping.ColumnMappings.Add("ClassicID", "ClassicID");
			tableMapping.ColumnMappings.Add("DisplayedName", "DisplayedName");
			tableMapping.ColumnMappings.Add("Picture", "Picture");
			tableMapping.ColumnMappings.Add("DisplayedPersonalNo", "DisplayedPersonalNo");
			tableMapping.ColumnMappings.Add("SpecialDisease", "SpecialDisease");
			tableMapping.ColumnMappings.Add("SubscriptionID", "SubscriptionID");
			tableMapping.ColumnMappings.Add("FreePrescriptionCardNo", "FreePrescriptionCardNo");
			tableMapping.ColumnMappings.Add("FreePrescriptionCardDate", "FreePrescriptionCardDate");
			tableMapping.ColumnMappings.Add("PatientClass", "PatientClass");
			tableMapping.ColumnMappings.Add("CountryCode", "CountryCode");
			tableMapping.ColumnMappings.Add("HealthGroup", "HealthGroup");
			tableMapping.ColumnMappings.Add("School_ID", "School_ID");
			tableMapping.ColumnMappings.Add("Class", "Class");
			// Registering the mapping makes it part of the adapter, so Fill and Update both apply
			// it. The commands below refer to columns by their source names in the SourceColumn of
			// each parameter.
			_adapter.TableMappings.Add(tableMapping);
			// Backquotes delimit the table and column names. The column list follows the same
			// order as the mappings above, and each question mark in VALUES is filled by the
			// parameter at the same position in InsertCommand.Parameters. For example, the third
			// marker takes RevDate from the parameter at index 2, and the last takes Class.
			_adapter.InsertCommand = new OleDbCommand("INSERT INTO `Patient` (`ActorID`, `RegDate`, `RevDate`, `Active`, `Notes`, `CreationType`, `Country`, `HaveNBActor`, `Email`, `OrgNo`, `CompanyName`, `Title`, `LastName`, `FirstName`, `Initials`, `BirthDate`, `PersonalNo`, `Sex`, `Profession`, `AccountType`, `AccountNumber`, `Specialist`, `RespEmployee_ID`, `RespBusiness_ID`, `CustomerNo`, `Protected`, `SocialSecurityOfficeNo`, `Home`, `Work`, `Fax`, `Mobile`, `Address1`, `Address2`, `City`, `PostalCode`, `MunicipalityCode`, `AddressDiffer`, `PreLastName`, `Speciality`, `ExaminationDate`, `OPGDate`, `BWDate`, `XRayDate`, `NBHealth`, `AnaesthesiaWanted`, `BoxNo`, `LastParodontitisRisk`, `LastTechnicalRisk`, `LastGeneralRisk`, `RegMoved`, `RegQuitted`, `RegDeceased`, `LastCariesRisk`, `ShortNotice`, `NotCalledByPlan`, `NotCalledByDelay`, `SMS`, `OrthoRecord`, `OrthoRetention`, `EconomicResp_ID`, `ShowPhone_ID`, `OrthoActive`, `OrthoActiveDate`, `OrthoRetDate`, `ActorType`, `TS_MainActor`, `ClassicID`, `DisplayedName`, `Picture`, `DisplayedPersonalNo`, `SpecialDisease`, `SubscriptionID`, `FreePrescriptionCardNo`, `FreePrescriptionCardDate`, `PatientClass`, `CountryCode`, `HealthGroup`, `School_ID`, `Class`) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Connection);
			// Every insert parameter reads DataRowVersion.Current, because an added row holds only
			// current values. The first argument names the parameter, but the position of this
			// call in the sequence, not that name, decides which marker it fills.
			AddParameter(_adapter.InsertCommand, "ActorID", OleDbType.Integer, "ActorID", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "RegDate", OleDbType.Date, "RegDate", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "RevDate", OleDbType.Date, "RevDate", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Active", OleDbType.Boolean, "Active", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Notes", OleDbType.VarWChar, "Notes", DataRowVersion.Current, false);
			// UnsignedTinyInt sends the value as a byte, so a CreationType in the row must fit 0
			// to 255. Sex, further down, uses the same type and the same range.
			AddParameter(_adapter.InsertCommand, "CreationType", OleDbType.UnsignedTinyInt, "CreationType", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Country", OleDbType.VarWChar, "Country", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "HaveNBActor", OleDbType.Boolean, "HaveNBActor", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Email", OleDbType.VarWChar, "Email", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "OrgNo", OleDbType.VarWChar, "OrgNo", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "CompanyName", OleDbType.VarWChar, "CompanyName", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Title", OleDbType.VarWChar, "Title", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "LastName", OleDbType.VarWChar, "LastName", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "FirstName", OleDbType.VarWChar, "FirstName", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Initials", OleDbType.VarWChar, "Initials", DataRowVersion.Current, false);
			// OleDbType.Date carries a DateTime. Every date column in this list, from RegDate to
			// FreePrescriptionCardDate, is bound with this type.
			AddParameter(_adapter.InsertCommand, "BirthDate", OleDbType.Date, "BirthDate", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PersonalNo", OleDbType.VarWChar, "PersonalNo", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Sex", OleDbType.UnsignedTinyInt, "Sex", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Profession", OleDbType.VarWChar, "Profession", DataRowVersion.Current, false);
			// SmallInt sends a 16-bit integer, giving a range of -32768 to 32767. The same type
			// and range apply to the risk columns and to PatientClass.
			AddParameter(_adapter.InsertCommand, "AccountType", OleDbType.SmallInt, "AccountType", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "AccountNumber", OleDbType.VarWChar, "AccountNumber", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Specialist", OleDbType.Integer, "Specialist", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "RespEmployee_ID", OleDbType.Integer, "RespEmployee_ID", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "RespBusiness_ID", OleDbType.Integer, "RespBusiness_ID", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "CustomerNo", OleDbType.Integer, "CustomerNo", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Protected", OleDbType.Boolean, "Protected", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "SocialSecurityOfficeNo", OleDbType.VarWChar, "SocialSecurityOfficeNo", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Home", OleDbType.VarWChar, "Home", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Work", OleDbType.VarWChar, "Work", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Fax", OleDbType.VarWChar, "Fax", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Mobile", OleDbType.VarWChar, "Mobile", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Address1", OleDbType.VarWChar, "Address1", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Address2", OleDbType.VarWChar, "Address2", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "City", OleDbType.VarWChar, "City", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PostalCode", OleDbType.VarWChar, "PostalCode", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "MunicipalityCode", OleDbType.VarWChar, "MunicipalityCode", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "AddressDiffer", OleDbType.Boolean, "AddressDiffer", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PreLastName", OleDbType.VarWChar, "PreLastName", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "Speciality", OleDbType.Integer, "Speciality", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "ExaminationDate", OleDbType.Date, "ExaminationDate", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "OPGDate", OleDbType.Date, "OPGDate", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "BWDate", OleDbType.Date, "BWDate", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "XRayDate", OleDbType.Date, "XRayDate", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "NBHealth", OleDbType.Boolean, "NBHealth", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "AnaesthesiaWanted", OleDbType.Boolean, "AnaesthesiaWanted", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "BoxNo", OleDbType.VarWChar, "BoxNo", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "LastParodontitisRisk", OleDbType.SmallInt, "LastParodontitisRisk", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "LastTechnicalRisk", OleDbType.SmallInt, "LastTechnicalRisk", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "LastGeneralRisk", OleDbType.SmallInt, "LastGeneralRisk", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "RegMoved", OleDbType.Date, "RegMoved", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "RegQuitted", OleDbType.Date, "RegQuitted", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "RegDeceased", OleDbType.Date, "RegDeceased", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "LastCariesRisk", OleDbType.SmallInt, "LastCariesRisk", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "ShortNotice", OleDbType.Boolean, "ShortNotice", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "NotCalledByPlan", OleDbType.Boolean, "NotCalledByPlan", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "NotCalledByDelay", OleDbType.Boolean, "NotCalledByDelay", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "SMS", OleDbType.Boolean, "SMS", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "OrthoRecord", OleDbType.Boolean, "OrthoRecord", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "OrthoRetention", OleDbType.Boolean, "OrthoRetention", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "EconomicResp_ID", OleDbType.Integer, "EconomicResp_ID", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "ShowPhone_ID", OleDbType.Integer, "ShowPhone_ID", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "OrthoActive", OleDbType.Boolean, "OrthoActive", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "OrthoActiveDate", OleDbType.Date, "OrthoActiveDate", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "OrthoRetDate", OleDbType.Date, "OrthoRetDate", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "ActorType", OleDbType.Integer, "ActorType", DataRowVersion.Current, false);
			// LongVarBinary sends the column as a byte array. TS_MainActor is written by INSERT
			// and by the SET part of UPDATE, but the UPDATE WHERE clause does not compare it.
			AddParameter(_adapter.InsertCommand, "TS_MainActor", OleDbType.LongVarBinary, "TS_MainActor", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "ClassicID", OleDbType.Integer, "ClassicID", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "DisplayedName", OleDbType.VarWChar, "DisplayedName", DataRowVersion.Current, false);
			// Picture is also bound as LongVarBinary and, like TS_MainActor, is written but never
			// compared in the UPDATE WHERE clause.
			AddParameter(_adapter.InsertCommand, "Picture", OleDbType.LongVarBinary, "Picture", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "DisplayedPersonalNo", OleDbType.VarWChar, "DisplayedPersonalNo", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "SpecialDisease", OleDbType.Boolean, "SpecialDisease", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "SubscriptionID", OleDbType.Integer, "SubscriptionID", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "FreePrescriptionCardNo", OleDbType.VarWChar, "FreePrescriptionCardNo", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "FreePrescriptionCardDate", OleDbType.Date, "FreePrescriptionCardDate", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "PatientClass", OleDbType.SmallInt, "PatientClass", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "CountryCode", OleDbType.VarWChar, "CountryCode", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "HealthGroup", OleDbType.VarWChar, "HealthGroup", DataRowVersion.Current, false);
			AddParameter(_adapter.InsertCommand, "School_ID", OleDbType.Integer, "School_ID", DataRowVersion.Current, false);
			// Last insert parameter. The 79 calls from ActorID to Class line up one for one with
			// the 79 column names in the INSERT text, in the same order.
			AddParameter(_adapter.InsertCommand, "Class", OleDbType.VarWChar, "Class", DataRowVersion.Current, false);
			// The text holds 79 SET markers followed by 76 WHERE markers. Notes, TS_MainActor and
			// Picture are assigned in SET but left out of the WHERE comparison. The SET values
			// come from the row's current version and the WHERE values from its original version.
			// For example, if ActorID went from 5 to 7, SET writes 7 while the WHERE looks for 5.
			// A row is matched only when every compared column in the file still equals its
			// original value; when none matches, DbDataAdapter.Update raises
			// DBConcurrencyException unless ContinueUpdateOnError is set.
			_adapter.UpdateCommand = new OleDbCommand("UPDATE `Patient` SET `ActorID` = ?, `RegDate` = ?, `RevDate` = ?, `Active` = ?, `Notes` = ?, `CreationType` = ?, `Country` = ?, `HaveNBActor` = ?, `Email` = ?, `OrgNo` = ?, `CompanyName` = ?, `Title` = ?, `LastName` = ?, `FirstName` = ?, `Initials` = ?, `BirthDate` = ?, `PersonalNo` = ?, `Sex` = ?, `Profession` = ?, `AccountType` = ?, `AccountNumber` = ?, `Specialist` = ?, `RespEmployee_ID` = ?, `RespBusiness_ID` = ?, `CustomerNo` = ?, `Protected` = ?, `SocialSecurityOfficeNo` = ?, `Home` = ?, `Work` = ?, `Fax` = ?, `Mobile` = ?, `Address1` = ?, `Address2` = ?, `City` = ?, `PostalCode` = ?, `MunicipalityCode` = ?, `AddressDiffer` = ?, `PreLastName` = ?, `Speciality` = ?, `ExaminationDate` = ?, `OPGDate` = ?, `BWDate` = ?, `XRayDate` = ?, `NBHealth` = ?, `AnaesthesiaWanted` = ?, `BoxNo` = ?, `LastParodontitisRisk` = ?, `LastTechnicalRisk` = ?, `LastGeneralRisk` = ?, `RegMoved` = ?, `RegQuitted` = ?, `RegDeceased` = ?, `LastCariesRisk` = ?, `ShortNotice` = ?, `NotCalledByPlan` = ?, `NotCalledByDelay` = ?, `SMS` = ?, `OrthoRecord` = ?, `OrthoRetention` = ?, `EconomicResp_ID` = ?, `ShowPhone_ID` = ?, `OrthoActive` = ?, `OrthoActiveDate` = ?, `OrthoRetDate` = ?, `ActorType` = ?, `TS_MainActor` = ?, `ClassicID` = ?, `DisplayedName` = ?, `Picture` = ?, `DisplayedPersonalNo` = ?, `SpecialDisease` = ?, `SubscriptionID` = ?, `FreePrescriptionCardNo` = ?, `FreePrescriptionCardDate` = ?, `PatientClass` = ?, `CountryCode` = ?, `HealthGroup` = ?, `School_ID` = ?, `Class` = ? WHERE ((`ActorID` = ?) AND (`RegDate` = ?) AND (`RevDate` = ?) AND (`Active` = ?) AND (`CreationType` = ?) AND (`Country` = ?) AND (`HaveNBActor` = ?) AND (`Email` = ?) AND (`OrgNo` = ?) AND (`CompanyName` = ?) AND (`Title` = ?) AND (`LastName` = ?) AND (`FirstName` = ?) AND (`Initials` = ?) AND (`BirthDate` = ?) AND (`PersonalNo` = ?) AND (`Sex` = ?) AND (`Profession` = ?) AND (`AccountType` = ?) AND (`AccountNumber` = ?) AND (`Specialist` = ?) AND (`RespEmployee_ID` = ?) AND (`RespBusiness_ID` = ?) AND (`CustomerNo` = ?) AND (`Protected` = ?) AND (`SocialSecurityOfficeNo` = ?) AND (`Home` = ?) AND (`Work` = ?) AND (`Fax` = ?) AND (`Mobile` = ?) AND (`Address1` = ?) AND (`Address2` = ?) AND (`City` = ?) AND (`PostalCode` = ?) AND (`MunicipalityCode` = ?) AND (`AddressDiffer` = ?) AND (`PreLastName` = ?) AND (`Speciality` = ?) AND (`ExaminationDate` = ?) AND (`OPGDate` = ?) AND (`BWDate` = ?) AND (`XRayDate` = ?) AND (`NBHealth` = ?) AND (`AnaesthesiaWanted` = ?) AND (`BoxNo` = ?) AND (`LastParodontitisRisk` = ?) AND (`LastTechnicalRisk` = ?) AND (`LastGeneralRisk` = ?) AND (`RegMoved` = ?) AND (`RegQuitted` = ?) AND (`RegDeceased` = ?) AND (`LastCariesRisk` = ?) AND (`ShortNotice` = ?) AND (`NotCalledByPlan` = ?) AND (`NotCalledByDelay` = ?) AND (`SMS` = ?) AND (`OrthoRecord` = ?) AND (`OrthoRetention` = ?) AND (`EconomicResp_ID` = ?) AND (`ShowPhone_ID` = ?) AND (`OrthoActive` = ?) AND (`OrthoActiveDate` = ?) AND (`OrthoRetDate` = ?) AND (`ActorType` = ?) AND (`ClassicID` = ?) AND (`DisplayedName` = ?) AND (`DisplayedPersonalNo` = ?) AND (`SpecialDisease` = ?) AND (`SubscriptionID` = ?) AND (`FreePrescriptionCardNo` = ?) AND (`FreePrescriptionCardDate` = ?) AND (`PatientClass` = ?) AND (`CountryCode` = ?) AND (`HealthGroup` = ?) AND (`School_ID` = ?) AND (`Class` = ?))", Connection);
			// The 79 SET parameters repeat the INSERT list in the same order and with the same
			// types, all reading DataRowVersion.Current. The parameter at index k fills the k-th
			// marker of the SET list.
			AddParameter(_adapter.UpdateCommand, "ActorID", OleDbType.Integer, "ActorID", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "RegDate", OleDbType.Date, "RegDate", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "RevDate", OleDbType.Date, "RevDate", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Active", OleDbType.Boolean, "Active", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Notes", OleDbType.VarWChar, "Notes", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "CreationType", OleDbType.UnsignedTinyInt, "CreationType", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Country", OleDbType.VarWChar, "Country", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "HaveNBActor", OleDbType.Boolean, "HaveNBActor", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Email", OleDbType.VarWChar, "Email", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "OrgNo", OleDbType.VarWChar, "OrgNo", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "CompanyName", OleDbType.VarWChar, "CompanyName", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Title", OleDbType.VarWChar, "Title", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "LastName", OleDbType.VarWChar, "LastName", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "FirstName", OleDbType.VarWChar, "FirstName", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Initials", OleDbType.VarWChar, "Initials", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "BirthDate", OleDbType.Date, "BirthDate", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PersonalNo", OleDbType.VarWChar, "PersonalNo", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Sex", OleDbType.UnsignedTinyInt, "Sex", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Profession", OleDbType.VarWChar, "Profession", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "AccountType", OleDbType.SmallInt, "AccountType", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "AccountNumber", OleDbType.VarWChar, "AccountNumber", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Specialist", OleDbType.Integer, "Specialist", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "RespEmployee_ID", OleDbType.Integer, "RespEmployee_ID", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "RespBusiness_ID", OleDbType.Integer, "RespBusiness_ID", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "CustomerNo", OleDbType.Integer, "CustomerNo", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Protected", OleDbType.Boolean, "Protected", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "SocialSecurityOfficeNo", OleDbType.VarWChar, "SocialSecurityOfficeNo", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Home", OleDbType.VarWChar, "Home", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Work", OleDbType.VarWChar, "Work", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Fax", OleDbType.VarWChar, "Fax", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Mobile", OleDbType.VarWChar, "Mobile", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Address1", OleDbType.VarWChar, "Address1", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Address2", OleDbType.VarWChar, "Address2", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "City", OleDbType.VarWChar, "City", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PostalCode", OleDbType.VarWChar, "PostalCode", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "MunicipalityCode", OleDbType.VarWChar, "MunicipalityCode", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "AddressDiffer", OleDbType.Boolean, "AddressDiffer", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PreLastName", OleDbType.VarWChar, "PreLastName", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Speciality", OleDbType.Integer, "Speciality", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "ExaminationDate", OleDbType.Date, "ExaminationDate", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "OPGDate", OleDbType.Date, "OPGDate", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "BWDate", OleDbType.Date, "BWDate", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "XRayDate", OleDbType.Date, "XRayDate", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "NBHealth", OleDbType.Boolean, "NBHealth", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "AnaesthesiaWanted", OleDbType.Boolean, "AnaesthesiaWanted", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "BoxNo", OleDbType.VarWChar, "BoxNo", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "LastParodontitisRisk", OleDbType.SmallInt, "LastParodontitisRisk", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "LastTechnicalRisk", OleDbType.SmallInt, "LastTechnicalRisk", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "LastGeneralRisk", OleDbType.SmallInt, "LastGeneralRisk", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "RegMoved", OleDbType.Date, "RegMoved", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "RegQuitted", OleDbType.Date, "RegQuitted", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "RegDeceased", OleDbType.Date, "RegDeceased", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "LastCariesRisk", OleDbType.SmallInt, "LastCariesRisk", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "ShortNotice", OleDbType.Boolean, "ShortNotice", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "NotCalledByPlan", OleDbType.Boolean, "NotCalledByPlan", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "NotCalledByDelay", OleDbType.Boolean, "NotCalledByDelay", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "SMS", OleDbType.Boolean, "SMS", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "OrthoRecord", OleDbType.Boolean, "OrthoRecord", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "OrthoRetention", OleDbType.Boolean, "OrthoRetention", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "EconomicResp_ID", OleDbType.Integer, "EconomicResp_ID", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "ShowPhone_ID", OleDbType.Integer, "ShowPhone_ID", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "OrthoActive", OleDbType.Boolean, "OrthoActive", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "OrthoActiveDate", OleDbType.Date, "OrthoActiveDate", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "OrthoRetDate", OleDbType.Date, "OrthoRetDate", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "ActorType", OleDbType.Integer, "ActorType", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "TS_MainActor", OleDbType.LongVarBinary, "TS_MainActor", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "ClassicID", OleDbType.Integer, "ClassicID", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "DisplayedName", OleDbType.VarWChar, "DisplayedName", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "Picture", OleDbType.LongVarBinary, "Picture", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "DisplayedPersonalNo", OleDbType.VarWChar, "DisplayedPersonalNo", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "SpecialDisease", OleDbType.Boolean, "SpecialDisease", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "SubscriptionID", OleDbType.Integer, "SubscriptionID", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "FreePrescriptionCardNo", OleDbType.VarWChar, "FreePrescriptionCardNo", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "FreePrescriptionCardDate", OleDbType.Date, "FreePrescriptionCardDate", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "PatientClass", OleDbType.SmallInt, "PatientClass", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "CountryCode", OleDbType.VarWChar, "CountryCode", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "HealthGroup", OleDbType.VarWChar, "HealthGroup", DataRowVersion.Current, false);
			AddParameter(_adapter.UpdateCommand, "School_ID", OleDbType.Integer, "School_ID", DataRowVersion.Current, false);
			// Last SET parameter, at index 78. The next parameter, at index 79, binds to the 80th
			// question mark, which is the first marker of the WHERE clause.
			AddParameter(_adapter.UpdateCommand, "Class", OleDbType.VarWChar, "Class", DataRowVersion.Current, false);
			// From here on, every parameter reads DataRowVersion.Original: the value the row held
			// when it was loaded, or at its last AcceptChanges. The WHERE clause therefore
			// compares the file against what the row held before it was edited. The "Original_"
			// prefix only tells these parameters apart from the SET ones; binding still goes by
			// position alone.
			AddParameter(_adapter.UpdateCommand, "Original_ActorID", OleDbType.Integer, "ActorID", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_RegDate", OleDbType.Date, "RegDate", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_RevDate", OleDbType.Date, "RevDate", DataRowVersion.Original, false);
			// Original_Active is followed directly by Original_CreationType because the WHERE
			// clause skips Notes. Adding an Original_Notes parameter here without adding a
			// matching comparison to the SQL would shift every later binding by one, and each
			// compared column would then receive its neighbour's value.
			AddParameter(_adapter.UpdateCommand, "Original_Active", OleDbType.Boolean, "Active", DataRowVersion.Original, false);
			// The original CreationType is bound as UnsignedTinyInt, the same type the SET and
			// INSERT parameters use for this column, so both sides of the comparison carry the
			// same kind of value.
			AddParameter(_adapter.UpdateCommand, "Original_CreationType", OleDbType.UnsignedTinyInt, "CreationType", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Country", OleDbType.VarWChar, "Country", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_HaveNBActor", OleDbType.Boolean, "HaveNBActor", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Email", OleDbType.VarWChar, "Email", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_OrgNo", OleDbType.VarWChar, "OrgNo", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_CompanyName", OleDbType.VarWChar, "CompanyName", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Title", OleDbType.VarWChar, "Title", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_LastName", OleDbType.VarWChar, "LastName", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_FirstName", OleDbType.VarWChar, "FirstName", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Initials", OleDbType.VarWChar, "Initials", DataRowVersion.Original, false);
			// The original BirthDate is compared as a Date. An edited birth date therefore finds
			// the row by the date it held before the edit.
			AddParameter(_adapter.UpdateCommand, "Original_BirthDate", OleDbType.Date, "BirthDate", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PersonalNo", OleDbType.VarWChar, "PersonalNo", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Sex", OleDbType.UnsignedTinyInt, "Sex", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Profession", OleDbType.VarWChar, "Profession", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_AccountType", OleDbType.SmallInt, "AccountType", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_AccountNumber", OleDbType.VarWChar, "AccountNumber", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Specialist", OleDbType.Integer, "Specialist", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_RespEmployee_ID", OleDbType.Integer, "RespEmployee_ID", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_RespBusiness_ID", OleDbType.Integer, "RespBusiness_ID", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_CustomerNo", OleDbType.Integer, "CustomerNo", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Protected", OleDbType.Boolean, "Protected", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_SocialSecurityOfficeNo", OleDbType.VarWChar, "SocialSecurityOfficeNo", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Home", OleDbType.VarWChar, "Home", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Work", OleDbType.VarWChar, "Work", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Fax", OleDbType.VarWChar, "Fax", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Mobile", OleDbType.VarWChar, "Mobile", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Address1", OleDbType.VarWChar, "Address1", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Address2", OleDbType.VarWChar, "Address2", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_City", OleDbType.VarWChar, "City", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PostalCode", OleDbType.VarWChar, "PostalCode", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_MunicipalityCode", OleDbType.VarWChar, "MunicipalityCode", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_AddressDiffer", OleDbType.Boolean, "AddressDiffer", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PreLastName", OleDbType.VarWChar, "PreLastName", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_Speciality", OleDbType.Integer, "Speciality", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_ExaminationDate", OleDbType.Date, "ExaminationDate", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_OPGDate", OleDbType.Date, "OPGDate", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_BWDate", OleDbType.Date, "BWDate", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_XRayDate", OleDbType.Date, "XRayDate", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_NBHealth", OleDbType.Boolean, "NBHealth", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_AnaesthesiaWanted", OleDbType.Boolean, "AnaesthesiaWanted", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_BoxNo", OleDbType.VarWChar, "BoxNo", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_LastParodontitisRisk", OleDbType.SmallInt, "LastParodontitisRisk", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_LastTechnicalRisk", OleDbType.SmallInt, "LastTechnicalRisk", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_LastGeneralRisk", OleDbType.SmallInt, "LastGeneralRisk", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_RegMoved", OleDbType.Date, "RegMoved", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_RegQuitted", OleDbType.Date, "RegQuitted", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_RegDeceased", OleDbType.Date, "RegDeceased", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_LastCariesRisk", OleDbType.SmallInt, "LastCariesRisk", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_ShortNotice", OleDbType.Boolean, "ShortNotice", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_NotCalledByPlan", OleDbType.Boolean, "NotCalledByPlan", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_NotCalledByDelay", OleDbType.Boolean, "NotCalledByDelay", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_SMS", OleDbType.Boolean, "SMS", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_OrthoRecord", OleDbType.Boolean, "OrthoRecord", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_OrthoRetention", OleDbType.Boolean, "OrthoRetention", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_EconomicResp_ID", OleDbType.Integer, "EconomicResp_ID", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_ShowPhone_ID", OleDbType.Integer, "ShowPhone_ID", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_OrthoActive", OleDbType.Boolean, "OrthoActive", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_OrthoActiveDate", OleDbType.Date, "OrthoActiveDate", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_OrthoRetDate", OleDbType.Date, "OrthoRetDate", DataRowVersion.Original, false);
			// Original_ActorType is followed by Original_ClassicID because the WHERE clause has no
			// TS_MainActor comparison between those two columns.
			AddParameter(_adapter.UpdateCommand, "Original_ActorType", OleDbType.Integer, "ActorType", DataRowVersion.Original, false);
			// ClassicID is compared as an integer, like the other ID and number columns in this
			// part of the WHERE list.
			AddParameter(_adapter.UpdateCommand, "Original_ClassicID", OleDbType.Integer, "ClassicID", DataRowVersion.Original, false);
			// Original_DisplayedName is followed by Original_DisplayedPersonalNo because the WHERE
			// clause has no Picture comparison between those two columns.
			AddParameter(_adapter.UpdateCommand, "Original_DisplayedName", OleDbType.VarWChar, "DisplayedName", DataRowVersion.Original, false);
			// The original DisplayedPersonalNo is compared as VarWChar, the same string type used
			// when it is written.
			AddParameter(_adapter.UpdateCommand, "Original_DisplayedPersonalNo", OleDbType.VarWChar, "DisplayedPersonalNo", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_SpecialDisease", OleDbType.Boolean, "SpecialDisease", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_SubscriptionID", OleDbType.Integer, "SubscriptionID", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_FreePrescriptionCardNo", OleDbType.VarWChar, "FreePrescriptionCardNo", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_FreePrescriptionCardDate", OleDbType.Date, "FreePrescriptionCardDate", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_PatientClass", OleDbType.SmallInt, "PatientClass", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_CountryCode", OleDbType.VarWChar, "CountryCode", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_HealthGroup", OleDbType.VarWChar, "HealthGroup", DataRowVersion.Original, false);
			AddParameter(_adapter.UpdateCommand, "Original_School_ID", OleDbType.Integer, "School_ID", DataRowVersion.Original, false);
			// Last parameter of the update command. The full list holds 79 SET parameters and 76
			// WHERE parameters, 155 in all, and that total must equal the number of question marks
			// in the UPDATE text. A column added to the WHERE clause needs an Original_ parameter
			// at the matching position in this list, and one added only to SET needs its parameter
			// inserted among the first 79.
			AddParameter(_adapter.UpdateCommand, "Original_Class", OleDbType.VarWChar, "Class", DataRowVersion.Original, false);
		}

		/// <summary>
		/// Wraps the ten-argument OleDbParameter constructor so each call above states only what
		/// varies: the command, the name, the type, the source column and the row version. Size,
		/// precision and scale are always 0, the direction is always Input, and the starting value
		/// is null. During an update, the adapter fills Value from the row's column named by
		/// column, in the version given by version.
		/// </summary>
		private static void AddParameter(OleDbCommand command, string name, OleDbType type, string column, DataRowVersion version, bool nullMapping)
		{
			// A size of 0 lets the provider take the length of a string or byte value from the
			// value itself, so long text and binary columns are not cut short by a fixed size. The
			// nullMapping argument becomes SourceColumnNullMapping, and every call above passes
			// false, so no parameter here carries a null flag.
			command.Parameters.Add(new OleDbParameter(name, type, 0, ParameterDirection.Input, 0, 0, column, version, nullMapping, null));
		}
	}
}
