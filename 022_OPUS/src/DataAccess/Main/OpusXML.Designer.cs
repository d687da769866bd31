#pragma warning disable 1591

namespace OPUS.DataAccess.Main {
    
    
    /// <summary>
    ///Represents a strongly typed in-memory cache of data.
    ///</summary>
    public partial class OpusXML : global::System.Data.DataSet
    {
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        public partial class CompanyRow : global::System.Data.DataRow
        {
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string contact
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.contactColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'contact\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.contactColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string addressLine1
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.addressLine1Column]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'addressLine1\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.addressLine1Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string addressLine2
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.addressLine2Column]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'addressLine2\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.addressLine2Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string postcode
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.postcodeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'postcode\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.postcodeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string city
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.cityColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'city\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.cityColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string state
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.stateColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'state\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.stateColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string country
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.countryColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'country\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.countryColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string telephone
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.telephoneColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'telephone\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.telephoneColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string fax
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.faxColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'fax\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.faxColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string email
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.emailColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'email\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.emailColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string homepage
            {
                get
                {
                    try {
                        return ((string)(this[this.tableCompany.homepageColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'homepage\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.homepageColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int SIE_Id
            {
                get
                {
                    try {
                        return ((int)(this[this.tableCompany.SIE_IdColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'SIE_Id\' in table \'Company\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableCompany.SIE_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public OpusXML.SIERow SIERow
            {
                get
                {
                    return ((OpusXML.SIERow)(this.GetParentRow(this.Table.ParentRelations["SIE_Company"])));
                }
                set
                {
                    this.SetParentRow(value, this.Table.ParentRelations["SIE_Company"]);
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsorganizationalnumberNull() {
                return this.IsNull(this.tableCompany.organizationalnumberColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetorganizationalnumberNull() {
                this[this.tableCompany.organizationalnumberColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IscontactNull() {
                return this.IsNull(this.tableCompany.contactColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetcontactNull() {
                this[this.tableCompany.contactColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsaddressLine1Null() {
                return this.IsNull(this.tableCompany.addressLine1Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetaddressLine1Null() {
                this[this.tableCompany.addressLine1Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsaddressLine2Null() {
                return this.IsNull(this.tableCompany.addressLine2Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetaddressLine2Null() {
                this[this.tableCompany.addressLine2Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IspostcodeNull() {
                return this.IsNull(this.tableCompany.postcodeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetpostcodeNull() {
                this[this.tableCompany.postcodeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IscityNull() {
                return this.IsNull(this.tableCompany.cityColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetcityNull() {
                this[this.tableCompany.cityColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsstateNull() {
                return this.IsNull(this.tableCompany.stateColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetstateNull() {
                this[this.tableCompany.stateColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IscountryNull() {
                return this.IsNull(this.tableCompany.countryColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetcountryNull() {
                this[this.tableCompany.countryColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IstelephoneNull() {
                return this.IsNull(this.tableCompany.telephoneColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SettelephoneNull() {
                this[this.tableCompany.telephoneColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsfaxNull() {
                return this.IsNull(this.tableCompany.faxColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetfaxNull() {
                this[this.tableCompany.faxColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsemailNull() {
                return this.IsNull(this.tableCompany.emailColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetemailNull() {
                this[this.tableCompany.emailColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IshomepageNull() {
                return this.IsNull(this.tableCompany.homepageColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SethomepageNull() {
                this[this.tableCompany.homepageColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSIE_IdNull() {
                return this.IsNull(this.tableCompany.SIE_IdColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSIE_IdNull() {
                this[this.tableCompany.SIE_IdColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class AccountingRow : global::System.Data.DataRow
        {
            private AccountingDataTable tableAccounting;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal AccountingRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tableAccounting = ((AccountingDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Accounting_Id
            {
                get
                {
                    return ((int)(this[this.tableAccounting.Accounting_IdColumn]));
                }
                set
                {
                    this[this.tableAccounting.Accounting_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int SIE_Id
            {
                get
                {
                    try {
                        return ((int)(this[this.tableAccounting.SIE_IdColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'SIE_Id\' in table \'Accounting\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableAccounting.SIE_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public OpusXML.SIERow SIERow
            {
                get
                {
                    return ((OpusXML.SIERow)(this.GetParentRow(this.Table.ParentRelations["SIE_Accounting"])));
                }
                set
                {
                    this.SetParentRow(value, this.Table.ParentRelations["SIE_Accounting"]);
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSIE_IdNull() {
                return this.IsNull(this.tableAccounting.SIE_IdColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSIE_IdNull() {
                this[this.tableAccounting.SIE_IdColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public AccountsRow[] GetAccountsRows() {
                return ((AccountsRow[])(this.GetChildRows(this.Table.ChildRelations["Accounting_Accounts"])));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FinancialYearsRow[] GetFinancialYearsRows() {
                return ((FinancialYearsRow[])(this.GetChildRows(this.Table.ChildRelations["Accounting_FinancialYears"])));
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class AccountsRow : global::System.Data.DataRow
        {
            private AccountsDataTable tableAccounts;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal AccountsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tableAccounts = ((AccountsDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string chartOfAccountsType
            {
                get
                {
                    try {
                        return ((string)(this[this.tableAccounts.chartOfAccountsTypeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'chartOfAccountsType\' in table \'Accounts\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableAccounts.chartOfAccountsTypeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string nameOfChartOfAccounts
            {
                get
                {
                    try {
                        return ((string)(this[this.tableAccounts.nameOfChartOfAccountsColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'nameOfChartOfAccounts\' in table \'Accounts\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableAccounts.nameOfChartOfAccountsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Accounts_Id
            {
                get
                {
                    return ((int)(this[this.tableAccounts.Accounts_IdColumn]));
                }
                set
                {
                    this[this.tableAccounts.Accounts_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Accounting_Id
            {
                get
                {
                    try {
                        return ((int)(this[this.tableAccounts.Accounting_IdColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Accounting_Id\' in table \'Accounts\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableAccounts.Accounting_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public OpusXML.AccountingRow AccountingRow
            {
                get
                {
                    return ((OpusXML.AccountingRow)(this.GetParentRow(this.Table.ParentRelations["Accounting_Accounts"])));
                }
                set
                {
                    this.SetParentRow(value, this.Table.ParentRelations["Accounting_Accounts"]);
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IschartOfAccountsTypeNull() {
                return this.IsNull(this.tableAccounts.chartOfAccountsTypeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetchartOfAccountsTypeNull() {
                this[this.tableAccounts.chartOfAccountsTypeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsnameOfChartOfAccountsNull() {
                return this.IsNull(this.tableAccounts.nameOfChartOfAccountsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetnameOfChartOfAccountsNull() {
                this[this.tableAccounts.nameOfChartOfAccountsColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsAccounting_IdNull() {
                return this.IsNull(this.tableAccounts.Accounting_IdColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetAccounting_IdNull() {
                this[this.tableAccounts.Accounting_IdColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public AccountRow[] GetAccountRows() {
                return ((AccountRow[])(this.GetChildRows(this.Table.ChildRelations["Accounts_Account"])));
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class AccountRow : global::System.Data.DataRow
        {
            private AccountDataTable tableAccount;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal AccountRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tableAccount = ((AccountDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Account_Id
            {
                get
                {
                    return ((int)(this[this.tableAccount.Account_IdColumn]));
                }
                set
                {
                    this[this.tableAccount.Account_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Accounts_Id
            {
                get
                {
                    try {
                        return ((int)(this[this.tableAccount.Accounts_IdColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Accounts_Id\' in table \'Account\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableAccount.Accounts_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public long Id
            {
                get
                {
                    return ((long)(this[this.tableAccount.IdColumn]));
                }
                set
                {
                    this[this.tableAccount.IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Name
            {
                get
                {
                    return ((string)(this[this.tableAccount.NameColumn]));
                }
                set
                {
                    this[this.tableAccount.NameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public OpusXML.AccountsRow AccountsRow
            {
                get
                {
                    return ((OpusXML.AccountsRow)(this.GetParentRow(this.Table.ParentRelations["Accounts_Account"])));
                }
                set
                {
                    this.SetParentRow(value, this.Table.ParentRelations["Accounts_Account"]);
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsAccounts_IdNull() {
                return this.IsNull(this.tableAccount.Accounts_IdColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetAccounts_IdNull() {
                this[this.tableAccount.Accounts_IdColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public SruCodeRow[] GetSruCodeRows() {
                return ((SruCodeRow[])(this.GetChildRows(this.Table.ChildRelations["Account_SruCode"])));
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class SruCodeRow : global::System.Data.DataRow
        {
            private SruCodeDataTable tableSruCode;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal SruCodeRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tableSruCode = ((SruCodeDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public long number
            {
                get
                {
                    try {
                        return ((long)(this[this.tableSruCode.numberColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'number\' in table \'SruCode\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableSruCode.numberColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public long SruCode_text
            {
                get
                {
                    return ((long)(this[this.tableSruCode.SruCode_textColumn]));
                }
                set
                {
                    this[this.tableSruCode.SruCode_textColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Account_Id
            {
                get
                {
                    try {
                        return ((int)(this[this.tableSruCode.Account_IdColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Account_Id\' in table \'SruCode\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableSruCode.Account_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public OpusXML.AccountRow AccountRow
            {
                get
                {
                    return ((OpusXML.AccountRow)(this.GetParentRow(this.Table.ParentRelations["Account_SruCode"])));
                }
                set
                {
                    this.SetParentRow(value, this.Table.ParentRelations["Account_SruCode"]);
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsnumberNull() {
                return this.IsNull(this.tableSruCode.numberColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetnumberNull() {
                this[this.tableSruCode.numberColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsAccount_IdNull() {
                return this.IsNull(this.tableSruCode.Account_IdColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetAccount_IdNull() {
                this[this.tableSruCode.Account_IdColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class FinancialYearsRow : global::System.Data.DataRow
        {
            private FinancialYearsDataTable tableFinancialYears;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal FinancialYearsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tableFinancialYears = ((FinancialYearsDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FinancialYears_Id
            {
                get
                {
                    return ((int)(this[this.tableFinancialYears.FinancialYears_IdColumn]));
                }
                set
                {
                    this[this.tableFinancialYears.FinancialYears_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Accounting_Id
            {
                get
                {
                    try {
                        return ((int)(this[this.tableFinancialYears.Accounting_IdColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Accounting_Id\' in table \'FinancialYears\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableFinancialYears.Accounting_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public OpusXML.AccountingRow AccountingRow
            {
                get
                {
                    return ((OpusXML.AccountingRow)(this.GetParentRow(this.Table.ParentRelations["Accounting_FinancialYears"])));
                }
                set
                {
                    this.SetParentRow(value, this.Table.ParentRelations["Accounting_FinancialYears"]);
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsAccounting_IdNull() {
                return this.IsNull(this.tableFinancialYears.Accounting_IdColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetAccounting_IdNull() {
                this[this.tableFinancialYears.Accounting_IdColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public FinancialYearRow[] GetFinancialYearRows() {
                return ((FinancialYearRow[])(this.GetChildRows(this.Table.ChildRelations["FinancialYears_FinancialYear"])));
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class FinancialYearRow : global::System.Data.DataRow
        {
            private FinancialYearDataTable tableFinancialYear;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal FinancialYearRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tableFinancialYear = ((FinancialYearDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public System.DateTime start
            {
                get
                {
                    return ((global::System.DateTime)(this[this.tableFinancialYear.startColumn]));
                }
                set
                {
                    this[this.tableFinancialYear.startColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public System.DateTime end
            {
                get
                {
                    return ((global::System.DateTime)(this[this.tableFinancialYear.endColumn]));
                }
                set
                {
                    this[this.tableFinancialYear.endColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool isClosed
            {
                get
                {
                    try {
                        return ((bool)(this[this.tableFinancialYear.isClosedColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'isClosed\' in table \'FinancialYear\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableFinancialYear.isClosedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FinancialYear_Id
            {
                get
                {
                    return ((int)(this[this.tableFinancialYear.FinancialYear_IdColumn]));
                }
                set
                {
                    this[this.tableFinancialYear.FinancialYear_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FinancialYears_Id
            {
                get
                {
                    try {
                        return ((int)(this[this.tableFinancialYear.FinancialYears_IdColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'FinancialYears_Id\' in table \'FinancialYear\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableFinancialYear.FinancialYears_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public OpusXML.FinancialYearsRow FinancialYearsRow
            {
                get
                {
                    return ((OpusXML.FinancialYearsRow)(this.GetParentRow(this.Table.ParentRelations["FinancialYears_FinancialYear"])));
                }
                set
                {
                    this.SetParentRow(value, this.Table.ParentRelations["FinancialYears_FinancialYear"]);
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsisClosedNull() {
                return this.IsNull(this.tableFinancialYear.isClosedColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetisClosedNull() {
                this[this.tableFinancialYear.isClosedColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFinancialYears_IdNull() {
                return this.IsNull(this.tableFinancialYear.FinancialYears_IdColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFinancialYears_IdNull() {
                this[this.tableFinancialYear.FinancialYears_IdColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public BalancesRow[] GetBalancesRows() {
                return ((BalancesRow[])(this.GetChildRows(this.Table.ChildRelations["FinancialYear_Balances"])));
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public partial class BalancesRow : global::System.Data.DataRow
        {
            private BalancesDataTable tableBalances;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal BalancesRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tableBalances = ((BalancesDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Balances_Id
            {
                get
                {
                    try {
                        return ((int)(this[this.tableBalances.Balances_IdColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Balances_Id\' in table \'Balances\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableBalances.Balances_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FinancialYear_Id
            {
                get
                {
                    try {
                        return ((int)(this[this.tableBalances.FinancialYear_IdColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'FinancialYear_Id\' in table \'Balances\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableBalances.FinancialYear_IdColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public OpusXML.FinancialYearRow FinancialYearRow
            {
                get
                {
                    return ((OpusXML.FinancialYearRow)(this.GetParentRow(this.Table.ParentRelations["FinancialYear_Balances"])));
                }
                set
                {
                    this.SetParentRow(value, this.Table.ParentRelations["FinancialYear_Balances"]);
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsBalances_IdNull() {
                return this.IsNull(this.tableBalances.Balances_IdColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetBalances_IdNull() {
                this[this.tableBalances.Balances_IdColumn] = global::System.Convert.DBNull;
            }
        }
    }
}

#pragma warning restore 1591
