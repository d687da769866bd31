using System;
using System.Data;
using System.Data.OleDb;
using System.Data.Common;
using System.Data.SqlClient;
using System.Windows.Forms;

using System.Diagnostics;
using System.ComponentModel;

using DB = OPUS.DataAccess.ExportImport;
using DS = OPUS.DataAccess.ExportImport.DSDataTableAdapters;

namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters
{
    [DesignerCategory("code")]
    [ToolboxItem(true)]
    [DataObject(true)]
    [Designer("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.ComponentModel.Design.HelpKeyword("vs.data.TableAdapter")]
    public class BusinessTableAdapter : System.ComponentModel.Component
    {

        #region Class Members

        private static readonly string[] BusinessColumns = new string[]
        {
            "ActorID", "BusinessLicenseID", "Name", "Active", "CreationType", "RespEmployee_ID", "Enterprise_ID",
            "ActiveLicense", "ReceiptNo", "InvoiceNo", "RegistratedCompany", "UseOCR", "OCRID", "PaymReceiver",
            "InvoiceType", "InvoiceExtCheck", "UseEnterpriseEcoSettings", "SupplierNo", "ClinicNo", "CostCenter",
            "CATType", "CATShopID", "CATTermID", "ReminderFee", "ReminderFee2", "DaysToDue", "DaysDueToReminder1",
            "DaysDueToReminder2", "DaysToDeptRecovery", "MinInterestFee", "DaysBeforeInterest", "DeptRecoveryFee",
            "InvoiceFee", "PatDealsWithDentInc", "InterestRate", "DaysReminder", "MinLoss", "AbsenteeFee", "AdmFee",
            "AddressID", "TS_Address", "Address1", "Address2", "City", "PostalCode", "MunicipalityCode",
            "AddressDiffer", "Home", "Work", "Fax", "Mobile", "TS_MainActor", "ClassicID", "ActorType", "RegDate",
            "RevDate", "Notes", "Country", "HaveNBActor", "Email", "OrgNo", "CompanyName", "Title", "FirstName",
            "LastName", "Initials", "DisplayedName", "BirthDate", "PersonalNo", "Sex", "Profession", "Picture",
            "AccountType", "AccountNumber", "Specialist", "DisplayedPersonalNo"
        };

        private OleDbDataAdapter _adapter;
        private OleDbConnection _connection;
        private OleDbCommand[] _commandCollection;
        private bool _clearBeforeFill;

        // Constructors

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        public BusinessTableAdapter()
        {
            ClearBeforeFill = true;
        }

        // Properties

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        private OleDbDataAdapter Adapter
        {
            get
            {
                if (_adapter == null)
                {
                    InitAdapter();
                }
                return _adapter;
            }
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        internal OleDbConnection Connection
        {
            get
            {
                if (_connection == null)
                {
                    InitConnection();
                }
                return _connection;
            }
            set
            {
                _connection = value;
                if (Adapter.InsertCommand != null)
                {
                    Adapter.InsertCommand.Connection = value;
                }
                if (Adapter.DeleteCommand != null)
                {
                    Adapter.DeleteCommand.Connection = value;
                }
                if (Adapter.UpdateCommand != null)
                {
                    Adapter.UpdateCommand.Connection = value;
                }
                for (int index = 0; index < CommandCollection.Length; index++)
                {
                    if (CommandCollection[index] != null)
                    {
                        CommandCollection[index].Connection = value;
                    }
                }
            }
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        protected OleDbCommand[] CommandCollection
        {
            get
            {
                if (_commandCollection == null)
                {
                    InitCommandCollection();
                }
                return _commandCollection;
            }
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        public bool ClearBeforeFill
        {
            get
            {
                return _clearBeforeFill;
            }
            set
            {
                _clearBeforeFill = value;
            }
        }

        // Initialization

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        private void InitAdapter()
        {
            _adapter = new OleDbDataAdapter();
            DataTableMapping tableMapping = new DataTableMapping();
            tableMapping.SourceTable = "Table";
            tableMapping.DataSetTable = "Business";
            foreach (string column in BusinessColumns)
            {
                tableMapping.ColumnMappings.Add(column, column);
            }
            _adapter.TableMappings.Add(tableMapping);
            _adapter.InsertCommand = new OleDbCommand();
            _adapter.InsertCommand.Connection = Connection;
            _adapter.InsertCommand.CommandText = "INSERT INTO `Business` (`ActorID`, `BusinessLicenseID`, `Name`, `Active`, `CreationType`, `RespEmployee_ID`, `Enterprise_ID`, `ActiveLicense`, `ReceiptNo`, `InvoiceNo`, `RegistratedCompany`, `UseOCR`, `OCRID`, `PaymReceiver`, `InvoiceType`, `InvoiceExtCheck`, `UseEnterpriseEcoSettings`, `SupplierNo`, `ClinicNo`, `CostCenter`, `CATType`, `CATShopID`, `CATTermID`, `ReminderFee`, `ReminderFee2`, `DaysToDue`, `DaysDueToReminder1`, `DaysDueToReminder2`, `DaysToDeptRecovery`, `MinInterestFee`, `DaysBeforeInterest`, `DeptRecoveryFee`, `InvoiceFee`, `PatDealsWithDentInc`, `InterestRate`, `DaysReminder`, `MinLoss`, `AbsenteeFee`, `AdmFee`, `AddressID`, `TS_Address`, `Address1`, `Address2`, `City`, `PostalCode`, `MunicipalityCode`, `AddressDiffer`, `Home`, `Work`, `Fax`, `Mobile`, `TS_MainActor`, `ClassicID`, `ActorType`, `RegDate`, `RevDate`, `Notes`, `Country`, `HaveNBActor`, `Email`, `OrgNo`, `CompanyName`, `Title`, `FirstName`, `LastName`, `Initials`, `DisplayedName`, `BirthDate`, `PersonalNo`, `Sex`, `Profession`, `Picture`, `AccountType`, `AccountNumber`, `Specialist`, `DisplayedPersonalNo`) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)";
            _adapter.InsertCommand.CommandType = CommandType.Text;
            AddInsertParameter("ActorID", OleDbType.Integer);
            AddInsertParameter("BusinessLicenseID", OleDbType.Integer);
            AddInsertParameter("Name", OleDbType.VarWChar);
            AddInsertParameter("Active", OleDbType.Boolean);
            AddInsertParameter("CreationType", OleDbType.UnsignedTinyInt);
            AddInsertParameter("RespEmployee_ID", OleDbType.Integer);
            AddInsertParameter("Enterprise_ID", OleDbType.Integer);
            AddInsertParameter("ActiveLicense", OleDbType.Boolean);
            AddInsertParameter("ReceiptNo", OleDbType.Integer);
            AddInsertParameter("InvoiceNo", OleDbType.Integer);
            AddInsertParameter("RegistratedCompany", OleDbType.Boolean);
            AddInsertParameter("UseOCR", OleDbType.Boolean);
            AddInsertParameter("OCRID", OleDbType.VarWChar);
            AddInsertParameter("PaymReceiver", OleDbType.SmallInt);
            AddInsertParameter("InvoiceType", OleDbType.SmallInt);
            AddInsertParameter("InvoiceExtCheck", OleDbType.Boolean);
            AddInsertParameter("UseEnterpriseEcoSettings", OleDbType.Boolean);
            AddInsertParameter("SupplierNo", OleDbType.VarWChar);
            AddInsertParameter("ClinicNo", OleDbType.VarWChar);
            AddInsertParameter("CostCenter", OleDbType.VarWChar);
            AddInsertParameter("CATType", OleDbType.Integer);
            AddInsertParameter("CATShopID", OleDbType.VarWChar);
            AddInsertParameter("CATTermID", OleDbType.VarWChar);
            AddInsertParameter("ReminderFee", OleDbType.Numeric, 19, 4);
            AddInsertParameter("ReminderFee2", OleDbType.Numeric, 19, 4);
            AddInsertParameter("DaysToDue", OleDbType.SmallInt);
            AddInsertParameter("DaysDueToReminder1", OleDbType.SmallInt);
            AddInsertParameter("DaysDueToReminder2", OleDbType.SmallInt);
            AddInsertParameter("DaysToDeptRecovery", OleDbType.SmallInt);
            AddInsertParameter("MinInterestFee", OleDbType.Numeric, 19, 4);
            AddInsertParameter("DaysBeforeInterest", OleDbType.SmallInt);
            AddInsertParameter("DeptRecoveryFee", OleDbType.Numeric, 19, 4);
            AddInsertParameter("InvoiceFee", OleDbType.Numeric, 19, 4);
            AddInsertParameter("PatDealsWithDentInc", OleDbType.Boolean);
            AddInsertParameter("InterestRate", OleDbType.Numeric, 19, 4);
            AddInsertParameter("DaysReminder", OleDbType.SmallInt);
            AddInsertParameter("MinLoss", OleDbType.Numeric, 19, 4);
            AddInsertParameter("AbsenteeFee", OleDbType.Numeric, 19, 4);
            AddInsertParameter("AdmFee", OleDbType.Boolean);
            AddInsertParameter("AddressID", OleDbType.Integer);
            AddInsertParameter("TS_Address", OleDbType.LongVarBinary);
            AddInsertParameter("Address1", OleDbType.VarWChar);
            AddInsertParameter("Address2", OleDbType.VarWChar);
            AddInsertParameter("City", OleDbType.VarWChar);
            AddInsertParameter("PostalCode", OleDbType.VarWChar);
            AddInsertParameter("MunicipalityCode", OleDbType.VarWChar);
            AddInsertParameter("AddressDiffer", OleDbType.Boolean);
            AddInsertParameter("Home", OleDbType.VarWChar);
            AddInsertParameter("Work", OleDbType.VarWChar);
            AddInsertParameter("Fax", OleDbType.VarWChar);
            AddInsertParameter("Mobile", OleDbType.VarWChar);
            AddInsertParameter("TS_MainActor", OleDbType.LongVarBinary);
            AddInsertParameter("ClassicID", OleDbType.Integer);
            AddInsertParameter("ActorType", OleDbType.Integer);
            AddInsertParameter("RegDate", OleDbType.Date);
            AddInsertParameter("RevDate", OleDbType.Date);
            AddInsertParameter("Notes", OleDbType.VarWChar);
            AddInsertParameter("Country", OleDbType.VarWChar);
            AddInsertParameter("HaveNBActor", OleDbType.Boolean);
            AddInsertParameter("Email", OleDbType.VarWChar);
            AddInsertParameter("OrgNo", OleDbType.VarWChar);
            AddInsertParameter("CompanyName", OleDbType.VarWChar);
            AddInsertParameter("Title", OleDbType.VarWChar);
            AddInsertParameter("FirstName", OleDbType.VarWChar);
            AddInsertParameter("LastName", OleDbType.VarWChar);
            AddInsertParameter("Initials", OleDbType.VarWChar);
            AddInsertParameter("DisplayedName", OleDbType.VarWChar);
            AddInsertParameter("BirthDate", OleDbType.Date);
            AddInsertParameter("PersonalNo", OleDbType.VarWChar);
            AddInsertParameter("Sex", OleDbType.UnsignedTinyInt);
            AddInsertParameter("Profession", OleDbType.VarWChar);
            AddInsertParameter("Picture", OleDbType.LongVarBinary);
            AddInsertParameter("AccountType", OleDbType.SmallInt);
            AddInsertParameter("AccountNumber", OleDbType.VarWChar);
            AddInsertParameter("Specialist", OleDbType.Integer);
            AddInsertParameter("DisplayedPersonalNo", OleDbType.VarWChar);
        }

        private void AddInsertParameter(string column, OleDbType type)
        {
            AddInsertParameter(column, type, 0, 0);
        }

        private void AddInsertParameter(string column, OleDbType type, byte precision, byte scale)
        {
            _adapter.InsertCommand.Parameters.Add(new OleDbParameter(column, type, 0, ParameterDirection.Input, precision, scale, column, DataRowVersion.Current, false, null));
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        private void InitConnection()
        {
            _connection = new OleDbConnection();
            _connection.ConnectionString = OPUS.DataAccess.Properties.Settings.Default.OPUSExportConnectionString;
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        private void InitCommandCollection()
        {
            _commandCollection = new OleDbCommand[1];
            _commandCollection[0] = new OleDbCommand();
            _commandCollection[0].Connection = Connection;
            _commandCollection[0].CommandText = "SELECT ActorID, BusinessLicenseID, Name, Active, CreationType, RespEmployee_ID, Enterprise_ID, ActiveLicense, ReceiptNo, InvoiceNo, RegistratedCompany, UseOCR, OCRID, PaymReceiver, InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, SupplierNo, ClinicNo, CostCenter, CATType, CATShopID, CATTermID, ReminderFee, ReminderFee2, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, MinLoss, AbsenteeFee, AdmFee, AddressID, TS_Address, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Home, [Work], Fax, Mobile, TS_MainActor, ClassicID, ActorType, RegDate, RevDate, Notes, Country, HaveNBActor, Email, OrgNo, CompanyName, Title, FirstName, LastName, Initials, DisplayedName, BirthDate, PersonalNo, Sex, Profession, Picture, AccountType, AccountNumber, Specialist, DisplayedPersonalNo FROM Business";
            _commandCollection[0].CommandType = CommandType.Text;
        }

        // Data access

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [System.ComponentModel.Design.HelpKeyword("vs.data.TableAdapter")]
        [DataObjectMethod(DataObjectMethodType.Fill, true)]
        public virtual int Fill(DSData.BusinessDataTable dataTable)
        {
            Adapter.SelectCommand = CommandCollection[0];
            if (ClearBeforeFill)
            {
                dataTable.Clear();
            }
            return Adapter.Fill(dataTable);
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [System.ComponentModel.Design.HelpKeyword("vs.data.TableAdapter")]
        [DataObjectMethod(DataObjectMethodType.Select, true)]
        public virtual DSData.BusinessDataTable GetData()
        {
            Adapter.SelectCommand = CommandCollection[0];
            DSData.BusinessDataTable dataTable = new DSData.BusinessDataTable();
            Adapter.Fill(dataTable);
            return dataTable;
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [System.ComponentModel.Design.HelpKeyword("vs.data.TableAdapter")]
        public virtual int Update(DSData.BusinessDataTable dataTable)
        {
            return Adapter.Update(dataTable);
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [System.ComponentModel.Design.HelpKeyword("vs.data.TableAdapter")]
        public virtual int Update(DSData dataSet)
        {
            return Adapter.Update(dataSet, "Business");
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [System.ComponentModel.Design.HelpKeyword("vs.data.TableAdapter")]
        public virtual int Update(DataRow dataRow)
        {
            return Adapter.Update(new DataRow[] { dataRow });
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [System.ComponentModel.Design.HelpKeyword("vs.data.TableAdapter")]
        public virtual int Update(DataRow[] dataRows)
        {
            return Adapter.Update(dataRows);
        }

        [DebuggerNonUserCode]
        [System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [System.ComponentModel.Design.HelpKeyword("vs.data.TableAdapter")]
        [DataObjectMethod(DataObjectMethodType.Insert, true)]
        public virtual int Insert(int ActorID, int BusinessLicenseID, string Name, bool Active, byte CreationType, int? RespEmployee_ID, int? Enterprise_ID, bool ActiveLicense, int? ReceiptNo, int? InvoiceNo, bool RegistratedCompany, bool UseOCR, string OCRID, short? PaymReceiver, short? InvoiceType, bool InvoiceExtCheck, bool UseEnterpriseEcoSettings, string SupplierNo, string ClinicNo, string CostCenter, int? CATType, string CATShopID, string CATTermID, decimal? ReminderFee, decimal? ReminderFee2, short? DaysToDue, short? DaysDueToReminder1, short? DaysDueToReminder2, short? DaysToDeptRecovery, decimal? MinInterestFee, short? DaysBeforeInterest, decimal? DeptRecoveryFee, decimal? InvoiceFee, bool PatDealsWithDentInc, decimal? InterestRate, short? DaysReminder, decimal? MinLoss, decimal? AbsenteeFee, bool AdmFee, int? AddressID, byte[] TS_Address, string Address1, string Address2, string City, string PostalCode, string MunicipalityCode, bool AddressDiffer, string Home, string Work, string Fax, string Mobile, byte[] TS_MainActor, int? ClassicID, int? ActorType, DateTime? RegDate, DateTime? RevDate, string Notes, string Country, bool HaveNBActor, string Email, string OrgNo, string CompanyName, string Title, string FirstName, string LastName, string Initials, string DisplayedName, DateTime? BirthDate, string PersonalNo, byte? Sex, string Profession, byte[] Picture, short? AccountType, string AccountNumber, int? Specialist, string DisplayedPersonalNo)
        {
            // A nullable without a value boxes to null and is stored as DBNull.
            object[] values = new object[]
            {
                ActorID, BusinessLicenseID, Name, Active, CreationType, RespEmployee_ID, Enterprise_ID,
                ActiveLicense, ReceiptNo, InvoiceNo, RegistratedCompany, UseOCR, OCRID, PaymReceiver,
                InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, SupplierNo, ClinicNo, CostCenter,
                CATType, CATShopID, CATTermID, ReminderFee, ReminderFee2, DaysToDue, DaysDueToReminder1,
                DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee,
                InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, MinLoss, AbsenteeFee, AdmFee,
                AddressID, TS_Address, Address1, Address2, City, PostalCode, MunicipalityCode,
                AddressDiffer, Home, Work, Fax, Mobile, TS_MainActor, ClassicID, ActorType, RegDate,
                RevDate, Notes, Country, HaveNBActor, Email, OrgNo, CompanyName, Title, FirstName,
                LastName, Initials, DisplayedName, BirthDate, PersonalNo, Sex, Profession, Picture,
                AccountType, AccountNumber, Specialist, DisplayedPersonalNo
            };
            for (int index = 0; index < values.Length; index++)
            {
                Adapter.InsertCommand.Parameters[index].Value = values[index] ?? DBNull.Value;
            }

            ConnectionState previousConnectionState = Adapter.InsertCommand.Connection.State;
            if ((Adapter.InsertCommand.Connection.State & ConnectionState.Open) != ConnectionState.Open)
            {
                Adapter.InsertCommand.Connection.Open();
            }
            try
            {
                return Adapter.InsertCommand.ExecuteNonQuery();
            }
            finally
            {
                if (previousConnectionState == ConnectionState.Closed)
                {
                    Adapter.InsertCommand.Connection.Close();
                }
            }
        }

        #endregion Class Members

    }
}
