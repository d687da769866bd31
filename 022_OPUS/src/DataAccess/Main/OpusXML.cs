// The tables of the typed DataSet OpusXML (its row classes stand in OpusXML.Designer.cs), as its rows and
// their relations and the readers of the document use them: OpecExternalService.SendOpecXml and the export history of
// 007 frmOverfor (tables RequestId, FileInfo, Company, Account, FinancialYear, Balance). InsertSIE fills the document
// from the economy export (dsOpusEcoExport) and returns it as xml; MainFunctions stores that xml and sends it.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.General;

namespace OPUS.DataAccess.Main
{
    [Serializable]
    public partial class OpusXML
    {
        /// <summary>
        /// The SIE type of the document: 4, transactions (as the #SIETYP 4 of the SIE text files).
        /// </summary>
        private const string SIE_TYPE_TRANSACTIONS = "4";

        /// <summary>
        /// Builds the whole schema in code. All fourteen tables are added before any relation,
        /// because AddRelation reaches the columns through the typed table properties. Those
        /// properties look each table up by name, and before the table is added the lookup gives
        /// null, so reading its column throws.
        /// </summary>
        public OpusXML()
        {
            // The DataSet name is the root element of what WriteXml and GetXml produce, so the
            // document starts with an OpusXML element.
            DataSetName = "OpusXML";

            // SIE is the root table. Every other table hangs off it through hidden id columns,
            // either directly or through Accounting and the wrapper tables below it.
            Tables.Add(new SIEDataTable());
            Tables.Add(new RequestIdDataTable());
            Tables.Add(new FileInfoDataTable());
            Tables.Add(new CompanyDataTable());
            Tables.Add(new PersonDataTable());
            Tables.Add(new ClinicDataTable());
            Tables.Add(new AccountingDataTable());
            Tables.Add(new AccountsDataTable());
            Tables.Add(new AccountDataTable());
            Tables.Add(new SruCodeDataTable());
            Tables.Add(new FinancialYearsDataTable());
            Tables.Add(new FinancialYearDataTable());
            Tables.Add(new BalancesDataTable());
            Tables.Add(new BalanceDataTable());

            // The child elements of a row are written in the order of these relations.
            AddRelation("SIE_RequestId", SIE.SIE_IdColumn, RequestId.SIE_IdColumn);
            // These five children sit directly under the SIE element. Like RequestId, each copies
            // SIE_Id from the row it was added under.
            AddRelation("SIE_FileInfo", SIE.SIE_IdColumn, FileInfo.SIE_IdColumn);
            AddRelation("SIE_Company", SIE.SIE_IdColumn, Company.SIE_IdColumn);
            AddRelation("SIE_Person", SIE.SIE_IdColumn, Person.SIE_IdColumn);
            AddRelation("SIE_Clinic", SIE.SIE_IdColumn, Clinic.SIE_IdColumn);
            AddRelation("SIE_Accounting", SIE.SIE_IdColumn, Accounting.SIE_IdColumn);
            // Accounting holds two lists, each behind a wrapper row. Accounts wraps every Account,
            // and FinancialYears wraps every FinancialYear, so each list gets its own container
            // element.
            AddRelation("Accounting_Accounts", Accounting.Accounting_IdColumn, Accounts.Accounting_IdColumn);
            AddRelation("Accounts_Account", Accounts.Accounts_IdColumn, Account.Accounts_IdColumn);
            // SruCode nests under an Account by its Account_Id. InsertSIE adds no SruCode rows.
            AddRelation("Account_SruCode", Account.Account_IdColumn, SruCode.Account_IdColumn);
            AddRelation("Accounting_FinancialYears", Accounting.Accounting_IdColumn, FinancialYears.Accounting_IdColumn);
            AddRelation("FinancialYears_FinancialYear", FinancialYears.FinancialYears_IdColumn, FinancialYear.FinancialYears_IdColumn);
            AddRelation("FinancialYear_Balances", FinancialYear.FinancialYear_IdColumn, Balances.FinancialYear_IdColumn);
            // Balance is the deepest element: SIE, Accounting, FinancialYears, FinancialYear,
            // Balances, Balance. A Balance row belongs to its year only through this chain of
            // hidden keys.
            AddRelation("Balances_Balance", Balances.Balances_IdColumn, Balance.Balances_IdColumn);
        }

        /// <summary>
        /// Each table property looks up its table by name on every call. The name must equal the
        /// TableName the table's constructor sets, or the cast gets null and the caller's next
        /// member access throws.
        /// </summary>
        public SIEDataTable SIE { get { return (SIEDataTable)Tables["SIE"]; } }
        public RequestIdDataTable RequestId { get { return (RequestIdDataTable)Tables["RequestId"]; } }
        public FileInfoDataTable FileInfo { get { return (FileInfoDataTable)Tables["FileInfo"]; } }
        public CompanyDataTable Company { get { return (CompanyDataTable)Tables["Company"]; } }
        public PersonDataTable Person { get { return (PersonDataTable)Tables["Person"]; } }
        public ClinicDataTable Clinic { get { return (ClinicDataTable)Tables["Clinic"]; } }
        public AccountingDataTable Accounting { get { return (AccountingDataTable)Tables["Accounting"]; } }
        public AccountsDataTable Accounts { get { return (AccountsDataTable)Tables["Accounts"]; } }
        public AccountDataTable Account { get { return (AccountDataTable)Tables["Account"]; } }
        public SruCodeDataTable SruCode { get { return (SruCodeDataTable)Tables["SruCode"]; } }
        public FinancialYearsDataTable FinancialYears { get { return (FinancialYearsDataTable)Tables["FinancialYears"]; } }
        public FinancialYearDataTable FinancialYear { get { return (FinancialYearDataTable)Tables["FinancialYear"]; } }
        public BalancesDataTable Balances { get { return (BalancesDataTable)Tables["Balances"]; } }
        public BalanceDataTable Balance { get { return (BalanceDataTable)Tables["Balance"]; } }

        /// <summary>
        /// Fills the SIE document from the economy export: a new request id, the file info, the business, the user and
        /// clinic that send it, the accounts of the business and, per financial year, the balances of the export items.
        /// The document is written to the file when useFile is set.
        /// </summary>
        /// <param name="ds">The economy export, read by dsOpusEcoExport.</param>
        /// <param name="filename">The full name of the file to write.</param>
        /// <param name="requestID">Set to the new request id of the document.</param>
        /// <param name="useCostCenter">Passed by the callers; the document has no place for dimensions.</param>
        /// <param name="useFile">If the file is to be written.</param>
        /// <param name="sendopec">Passed by the callers; the document is the same whether it is sent or not.</param>
        /// <param name="clinicID">The clinic that sends the document.</param>
        /// <param name="userName">The name of the user who sends the document.</param>
        /// <param name="userSSN">The personal number of the user who sends the document.</param>
        /// <returns>the xml of the document.</returns>
        public string InsertSIE(dsOpusEcoExport ds, string filename, ref string requestID, bool useCostCenter, bool useFile, bool sendopec, int clinicID, string userName, string userSSN)
        {
            // Clear empties every table but keeps the schema. Because of it, each call produces
            // exactly one SIE document; without it, a second call would add a second SIE row and
            // its children to the same xml.
            Clear();

            // Only the first accounting-system row is read, for the company id, its name and the
            // start of the current financial year. An empty AccountingSystem table makes this
            // indexer throw before any row is added.
            DataRow accountingSystem = ds.AccountingSystem[0];
            // DateTime.Now is read once, so the created date and time in FileInfo come from the
            // same instant.
            DateTime now = DateTime.Now;

            // The SIE row must exist first. Its auto-incremented SIE_Id is the value each of the
            // next six rows copies into its hidden parent column.
            SIERow sie = SIE.AddSIERow(SIE_TYPE_TRANSACTIONS);

            // A new GUID on every call is written into the document and also handed back to the
            // caller through the ref parameter. The requestID value passed in is never read.
            requestID = Guid.NewGuid().ToString();
            RequestId.AddRequestIdRow(requestID, sie);
            // Product name and version come from the running Windows Forms application. The date
            // and time go in as preformatted text, with HH giving the 24-hour clock.
            FileInfo.AddFileInfoRow(Application.ProductName, Application.ProductVersion, now.ToString("yyyy-MM-dd"), now.ToString("HH:mm:ss"), sie);
            // The company id is unboxed directly, so the Accounting_ID column must hold a non-null
            // int or this line throws. The name goes through OpusConvertDBNull.NullToString
            // instead.
            Company.AddCompanyRow((int)accountingSystem["Accounting_ID"], OpusConvertDBNull.NullToString(accountingSystem["CompanyName"]), sie);
            // The person's id attribute carries the user's personal number as a string, and the
            // name attribute carries the user name.
            Person.AddPersonRow(userSSN, userName, sie);
            // The clinic id column is a string, so the number is converted with ToString.
            Clinic.AddClinicRow(clinicID.ToString(), sie);

            // One Accounting row per document. It is the parent of both the Accounts wrapper and
            // the FinancialYears wrapper.
            AccountingRow accounting = Accounting.AddAccountingRow(sie);

            // A single Accounts wrapper takes every account. Its chartOfAccountsType and
            // nameOfChartOfAccounts stay null, so neither attribute is written.
            AccountsRow accounts = Accounts.AddAccountsRow(accounting);
            // Every account row of the export is written, whether or not any balance refers to it.
            foreach (DataRow account in ds.Accounts.Rows)
            {
                // ExternNo must be a boxed int; it is unboxed as int and then widened to the long
                // Id column. A DBNull or a value of another type throws here.
                Account.AddAccountRow((int)account["ExternNo"], OpusConvertDBNull.NullToString(account["AccountName"]), accounts);
            }

            // A financial year that ends before the current financial year of the business starts is closed.
            object currentYearFrom = accountingSystem["FinancialYearFrom"];

            // One FinancialYears wrapper holds the FinancialYear rows of all the export's years.
            FinancialYearsRow financialYears = FinancialYears.AddFinancialYearsRow(accounting);
            // Each export year becomes one FinancialYear with its own Balances wrapper. This
            // happens even when no balance matches it, so a year can end up with an empty Balances
            // element.
            foreach (DataRow year in ds.FinacialYear.Rows)
            {
                // The start is unboxed directly, so every financial year in the export must have a
                // non-null FinancialYearFrom.
                DateTime start = (DateTime)year["FinancialYearFrom"];
                // A financial year without an end date is taken as the year from its start.
                DateTime end = year["FinancialYearTo"] == DBNull.Value ? start.AddYears(1).AddDays(-1) : (DateTime)year["FinancialYearTo"];
                // The test is strictly less than. A year that ends the day before the current year
                // starts is closed, and one ending on that start day is not. When the business has
                // no current-year start, no year is closed.
                bool isClosed = currentYearFrom != DBNull.Value && end < (DateTime)currentYearFrom;

                // The written end is the computed one, so a year with no end in the export still
                // gets an end attribute one day short of a full year after its start.
                FinancialYearRow financialYear = FinancialYear.AddFinancialYearRow(start, end, isClosed, financialYears);
                BalancesRow balances = Balances.AddBalancesRow(financialYear);

                // Every balance row is scanned again for each year. The work is years times
                // balances, and any item that matches no year is never written.
                foreach (DataRow balance in ds.Balances.Rows)
                {
                    // Matching compares the raw boxed values, not the computed end. DateTimes
                    // compare by value, and DBNull equals DBNull, so a year without an end date
                    // only takes balances that also have no FinancialYearTo.
                    if (Equals(balance["FinancialYearFrom"], year["FinancialYearFrom"]) && Equals(balance["FinancialYearTo"], year["FinancialYearTo"]))
                    {
                        // AccountId and Comment pass through as objects, so DBNull from the export
                        // leaves those elements out. Amount must be a boxed double and RegDate a
                        // DateTime, or the unboxing throws.
                        Balance.AddBalanceRow(balance["ExternalAccount"], (double)balance["Amount"], (DateTime)balance["RegDate"], balance["Text"], balances);
                    }
                }
            }

            // The file is written only on request. When useFile is false the filename is not used
            // at all.
            if (useFile)
            {
                // WriteXml with a file name creates or overwrites that file and writes the data
                // only, without the schema.
                WriteXml(filename);
            }

            // The returned string is built from the same rows as the file, so both hold the same
            // document. Like the file, it carries no schema.
            return GetXml();
        }

        /// <summary>
        /// Passing false for the constraints flag means the relation adds no unique or foreign-key
        /// constraint. Parent keys are kept unique by AddKey instead.
        /// </summary>
        private void AddRelation(string name, DataColumn parentColumn, DataColumn childColumn)
        {
            // The relation pairs a parent's hidden key with the child column of the same name. A
            // child row belongs to whichever parent row holds the value it copied.
            DataRelation relation = new DataRelation(name, parentColumn, childColumn, false);
            // Nested makes WriteXml write each child row as an element inside its parent's element
            // rather than as a sibling under the root. The child elements appear in the order the
            // relations were added.
            relation.Nested = true;
            Relations.Add(relation);
        }

        /// <summary>
        /// A null expression makes this a stored column. The mapping decides the xml form:
        /// Attribute writes an attribute, Element a child element, SimpleContent the element's
        /// text, and Hidden leaves the column out.
        /// </summary>
        private static DataColumn AddColumn(DataTable table, string name, Type type, MappingType mapping)
        {
            // Columns are added in call order, and element columns are written in that order. That
            // is why Account writes Id before Name, and Balance writes AccountId, Amount,
            // TransactionDate and Comment in that sequence.
            DataColumn column = new DataColumn(name, type, null, mapping);
            table.Columns.Add(column);
            return column;
        }

        /// <summary>
        /// The hidden key of a table that has child elements; its children hold it in a hidden column of the same name.
        /// </summary>
        private static DataColumn AddKey(DataTable table, string name)
        {
            // Keys are hidden, so they link rows in memory but never reach the xml. AutoIncrement
            // keeps the default seed and step, so in an empty table the first row gets 0 and the
            // next gets 1.
            DataColumn column = AddColumn(table, name, typeof(int), MappingType.Hidden);
            column.AutoIncrement = true;
            column.AllowDBNull = false;
            // Unique plus AllowDBNull false gives each parent row a distinct non-null key. The
            // nested relation relies on that to find one parent per child.
            column.Unique = true;
            return column;
        }

        #region Tables

        [Serializable]
        public partial class SIEDataTable : TypedTableBase<SIERow>
        {
            public SIEDataTable()
            {
                TableName = "SIE";
                // SIEType is the only visible value of the root element, written as an attribute.
                SIETypeColumn = AddColumn(this, "SIEType", typeof(string), MappingType.Attribute);
                SIE_IdColumn = AddKey(this, "SIE_Id");
            }

            public DataColumn SIETypeColumn { get; private set; }
            public DataColumn SIE_IdColumn { get; private set; }

            /// <summary>
            /// NewRow already assigns the auto-increment key. That lets the caller read SIE_Id from
            /// the returned row at once to fill the children's parent column.
            /// </summary>
            public SIERow AddSIERow(string SIEType)
            {
                SIERow row = (SIERow)NewRow();
                row[SIETypeColumn] = SIEType;
                Rows.Add(row);
                return row;
            }

            /// <summary>
            /// This override makes NewRow build an SIERow, which is what lets AddSIERow cast the
            /// new row.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new SIERow(builder);
            }

            /// <summary>
            /// GetRowType reports the same row class that NewRowFromBuilder builds.
            /// </summary>
            protected override Type GetRowType()
            {
                return typeof(SIERow);
            }
        }

        [Serializable]
        public partial class RequestIdDataTable : TypedTableBase<DataRow>
        {
            /// <summary>
            /// A plain DataRow table with a single Id attribute and the hidden SIE_Id link. It has
            /// no key of its own because nothing nests under it.
            /// </summary>
            public RequestIdDataTable()
            {
                TableName = "RequestId";
                IdColumn = AddColumn(this, "Id", typeof(string), MappingType.Attribute);
                SIE_IdColumn = AddColumn(this, "SIE_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn IdColumn { get; private set; }
            public DataColumn SIE_IdColumn { get; private set; }

            public DataRow AddRequestIdRow(string Id, SIERow parentSIERowBySIE_RequestId)
            {
                DataRow row = NewRow();
                row[IdColumn] = Id;
                // Copying the parent's key is the only link between the rows. A row whose SIE_Id
                // matches no SIE row is not nested under any SIE element.
                row[SIE_IdColumn] = parentSIERowBySIE_RequestId.SIE_Id;
                Rows.Add(row);
                return row;
            }
        }

        [Serializable]
        public partial class FileInfoDataTable : TypedTableBase<DataRow>
        {
            /// <summary>
            /// All four FileInfo values are strings, so the date and time are written exactly as
            /// InsertSIE formatted them.
            /// </summary>
            public FileInfoDataTable()
            {
                TableName = "FileInfo";
                softwareProductColumn = AddColumn(this, "softwareProduct", typeof(string), MappingType.Attribute);
                softwareVersionColumn = AddColumn(this, "softwareVersion", typeof(string), MappingType.Attribute);
                createdDateColumn = AddColumn(this, "createdDate", typeof(string), MappingType.Attribute);
                createdTimeColumn = AddColumn(this, "createdTime", typeof(string), MappingType.Attribute);
                SIE_IdColumn = AddColumn(this, "SIE_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn softwareProductColumn { get; private set; }
            public DataColumn softwareVersionColumn { get; private set; }
            public DataColumn createdDateColumn { get; private set; }
            public DataColumn createdTimeColumn { get; private set; }
            public DataColumn SIE_IdColumn { get; private set; }

            public DataRow AddFileInfoRow(string softwareProduct, string softwareVersion, string createdDate, string createdTime, SIERow parentSIERowBySIE_FileInfo)
            {
                DataRow row = NewRow();
                row[softwareProductColumn] = softwareProduct;
                row[softwareVersionColumn] = softwareVersion;
                row[createdDateColumn] = createdDate;
                row[createdTimeColumn] = createdTime;
                row[SIE_IdColumn] = parentSIERowBySIE_FileInfo.SIE_Id;
                Rows.Add(row);
                return row;
            }
        }

        [Serializable]
        public partial class CompanyDataTable : TypedTableBase<CompanyRow>
        {
            /// <summary>
            /// Company declares fourteen attribute columns. AddCompanyRow fills only id and name;
            /// the rest stay null and WriteXml omits them.
            /// </summary>
            public CompanyDataTable()
            {
                TableName = "Company";
                idColumn = AddColumn(this, "id", typeof(int), MappingType.Attribute);
                nameColumn = AddColumn(this, "name", typeof(string), MappingType.Attribute);
                organizationalnumberColumn = AddColumn(this, "organizationalnumber", typeof(string), MappingType.Attribute);
                contactColumn = AddColumn(this, "contact", typeof(string), MappingType.Attribute);
                addressLine1Column = AddColumn(this, "addressLine1", typeof(string), MappingType.Attribute);
                addressLine2Column = AddColumn(this, "addressLine2", typeof(string), MappingType.Attribute);
                postcodeColumn = AddColumn(this, "postcode", typeof(string), MappingType.Attribute);
                cityColumn = AddColumn(this, "city", typeof(string), MappingType.Attribute);
                stateColumn = AddColumn(this, "state", typeof(string), MappingType.Attribute);
                countryColumn = AddColumn(this, "country", typeof(string), MappingType.Attribute);
                telephoneColumn = AddColumn(this, "telephone", typeof(string), MappingType.Attribute);
                faxColumn = AddColumn(this, "fax", typeof(string), MappingType.Attribute);
                emailColumn = AddColumn(this, "email", typeof(string), MappingType.Attribute);
                homepageColumn = AddColumn(this, "homepage", typeof(string), MappingType.Attribute);
                SIE_IdColumn = AddColumn(this, "SIE_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn idColumn { get; private set; }
            public DataColumn nameColumn { get; private set; }
            public DataColumn organizationalnumberColumn { get; private set; }
            public DataColumn contactColumn { get; private set; }
            public DataColumn addressLine1Column { get; private set; }
            public DataColumn addressLine2Column { get; private set; }
            public DataColumn postcodeColumn { get; private set; }
            public DataColumn cityColumn { get; private set; }
            public DataColumn stateColumn { get; private set; }
            public DataColumn countryColumn { get; private set; }
            public DataColumn telephoneColumn { get; private set; }
            public DataColumn faxColumn { get; private set; }
            public DataColumn emailColumn { get; private set; }
            public DataColumn homepageColumn { get; private set; }
            public DataColumn SIE_IdColumn { get; private set; }

            /// <summary>
            /// Unlike the plain DataRow tables, this one sets its values through the typed
            /// CompanyRow properties, which write to the same columns by reference.
            /// </summary>
            public CompanyRow AddCompanyRow(int id, string name, SIERow parentSIERowBySIE_Company)
            {
                CompanyRow row = (CompanyRow)NewRow();
                row.id = id;
                row.name = name;
                row.SIE_Id = parentSIERowBySIE_Company.SIE_Id;
                Rows.Add(row);
                return row;
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new CompanyRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(CompanyRow);
            }
        }

        [Serializable]
        public partial class PersonDataTable : TypedTableBase<DataRow>
        {
            /// <summary>
            /// The Person id column is a string because InsertSIE passes the personal number, not a
            /// numeric id.
            /// </summary>
            public PersonDataTable()
            {
                TableName = "Person";
                idColumn = AddColumn(this, "id", typeof(string), MappingType.Attribute);
                nameColumn = AddColumn(this, "name", typeof(string), MappingType.Attribute);
                SIE_IdColumn = AddColumn(this, "SIE_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn idColumn { get; private set; }
            public DataColumn nameColumn { get; private set; }
            public DataColumn SIE_IdColumn { get; private set; }

            public DataRow AddPersonRow(string id, string name, SIERow parentSIERowBySIE_Person)
            {
                DataRow row = NewRow();
                row[idColumn] = id;
                row[nameColumn] = name;
                row[SIE_IdColumn] = parentSIERowBySIE_Person.SIE_Id;
                Rows.Add(row);
                return row;
            }
        }

        [Serializable]
        public partial class ClinicDataTable : TypedTableBase<DataRow>
        {
            public ClinicDataTable()
            {
                TableName = "Clinic";
                idColumn = AddColumn(this, "id", typeof(string), MappingType.Attribute);
                SIE_IdColumn = AddColumn(this, "SIE_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn idColumn { get; private set; }
            public DataColumn SIE_IdColumn { get; private set; }

            public DataRow AddClinicRow(string id, SIERow parentSIERowBySIE_Clinic)
            {
                DataRow row = NewRow();
                row[idColumn] = id;
                row[SIE_IdColumn] = parentSIERowBySIE_Clinic.SIE_Id;
                Rows.Add(row);
                return row;
            }
        }

        [Serializable]
        public partial class AccountingDataTable : TypedTableBase<AccountingRow>
        {
            /// <summary>
            /// Accounting has no visible columns. It is a pure container, written as an element
            /// with nothing but its nested children.
            /// </summary>
            public AccountingDataTable()
            {
                TableName = "Accounting";
                Accounting_IdColumn = AddKey(this, "Accounting_Id");
                SIE_IdColumn = AddColumn(this, "SIE_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn Accounting_IdColumn { get; private set; }
            public DataColumn SIE_IdColumn { get; private set; }

            public AccountingRow AddAccountingRow(SIERow parentSIERowBySIE_Accounting)
            {
                AccountingRow row = (AccountingRow)NewRow();
                row.SIE_Id = parentSIERowBySIE_Accounting.SIE_Id;
                Rows.Add(row);
                return row;
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new AccountingRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(AccountingRow);
            }
        }

        [Serializable]
        public partial class AccountsDataTable : TypedTableBase<AccountsRow>
        {
            /// <summary>
            /// Both attributes are declared, but AddAccountsRow sets only the hidden parent key, so
            /// the element is written without attributes.
            /// </summary>
            public AccountsDataTable()
            {
                TableName = "Accounts";
                chartOfAccountsTypeColumn = AddColumn(this, "chartOfAccountsType", typeof(string), MappingType.Attribute);
                nameOfChartOfAccountsColumn = AddColumn(this, "nameOfChartOfAccounts", typeof(string), MappingType.Attribute);
                Accounts_IdColumn = AddKey(this, "Accounts_Id");
                Accounting_IdColumn = AddColumn(this, "Accounting_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn chartOfAccountsTypeColumn { get; private set; }
            public DataColumn nameOfChartOfAccountsColumn { get; private set; }
            public DataColumn Accounts_IdColumn { get; private set; }
            public DataColumn Accounting_IdColumn { get; private set; }

            /// <summary>
            /// The Accounting_Id read from the parent is its auto-incremented key. This is how the
            /// Accounts row nests inside that Accounting element.
            /// </summary>
            public AccountsRow AddAccountsRow(AccountingRow parentAccountingRowByAccounting_Accounts)
            {
                AccountsRow row = (AccountsRow)NewRow();
                row.Accounting_Id = parentAccountingRowByAccounting_Accounts.Accounting_Id;
                Rows.Add(row);
                return row;
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new AccountsRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(AccountsRow);
            }
        }

        [Serializable]
        public partial class AccountDataTable : TypedTableBase<AccountRow>
        {
            /// <summary>
            /// Id and Name are mapped as Element, so each account writes them as child elements
            /// rather than attributes.
            /// </summary>
            public AccountDataTable()
            {
                TableName = "Account";
                IdColumn = AddColumn(this, "Id", typeof(long), MappingType.Element);
                NameColumn = AddColumn(this, "Name", typeof(string), MappingType.Element);
                Account_IdColumn = AddKey(this, "Account_Id");
                Accounts_IdColumn = AddColumn(this, "Accounts_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn IdColumn { get; private set; }
            public DataColumn NameColumn { get; private set; }
            public DataColumn Account_IdColumn { get; private set; }
            public DataColumn Accounts_IdColumn { get; private set; }

            /// <summary>
            /// Id is a long, and InsertSIE passes an int that widens implicitly.
            /// </summary>
            public AccountRow AddAccountRow(long Id, string Name, AccountsRow parentAccountsRowByAccounts_Account)
            {
                AccountRow row = (AccountRow)NewRow();
                row.Id = Id;
                row.Name = Name;
                row.Accounts_Id = parentAccountsRowByAccounts_Account.Accounts_Id;
                Rows.Add(row);
                return row;
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new AccountRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(AccountRow);
            }
        }

        [Serializable]
        public partial class SruCodeDataTable : TypedTableBase<SruCodeRow>
        {
            /// <summary>
            /// number is written as an attribute and SruCode_text as the element's text content.
            /// This table has no Add method.
            /// </summary>
            public SruCodeDataTable()
            {
                TableName = "SruCode";
                numberColumn = AddColumn(this, "number", typeof(long), MappingType.Attribute);
                SruCode_textColumn = AddColumn(this, "SruCode_text", typeof(long), MappingType.SimpleContent);
                Account_IdColumn = AddColumn(this, "Account_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn numberColumn { get; private set; }
            public DataColumn SruCode_textColumn { get; private set; }
            public DataColumn Account_IdColumn { get; private set; }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new SruCodeRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(SruCodeRow);
            }
        }

        [Serializable]
        public partial class FinancialYearsDataTable : TypedTableBase<FinancialYearsRow>
        {
            public FinancialYearsDataTable()
            {
                TableName = "FinancialYears";
                FinancialYears_IdColumn = AddKey(this, "FinancialYears_Id");
                Accounting_IdColumn = AddColumn(this, "Accounting_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn FinancialYears_IdColumn { get; private set; }
            public DataColumn Accounting_IdColumn { get; private set; }

            public FinancialYearsRow AddFinancialYearsRow(AccountingRow parentAccountingRowByAccounting_FinancialYears)
            {
                FinancialYearsRow row = (FinancialYearsRow)NewRow();
                row.Accounting_Id = parentAccountingRowByAccounting_FinancialYears.Accounting_Id;
                Rows.Add(row);
                return row;
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new FinancialYearsRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(FinancialYearsRow);
            }
        }

        [Serializable]
        public partial class FinancialYearDataTable : TypedTableBase<FinancialYearRow>
        {
            /// <summary>
            /// start and end are DateTime attributes, which WriteXml writes in XML date-time form
            /// rather than the yyyy-MM-dd text FileInfo carries. isClosed is written as true or
            /// false.
            /// </summary>
            public FinancialYearDataTable()
            {
                TableName = "FinancialYear";
                startColumn = AddColumn(this, "start", typeof(DateTime), MappingType.Attribute);
                endColumn = AddColumn(this, "end", typeof(DateTime), MappingType.Attribute);
                isClosedColumn = AddColumn(this, "isClosed", typeof(bool), MappingType.Attribute);
                FinancialYear_IdColumn = AddKey(this, "FinancialYear_Id");
                FinancialYears_IdColumn = AddColumn(this, "FinancialYears_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn startColumn { get; private set; }
            public DataColumn endColumn { get; private set; }
            public DataColumn isClosedColumn { get; private set; }
            public DataColumn FinancialYear_IdColumn { get; private set; }
            public DataColumn FinancialYears_IdColumn { get; private set; }

            /// <summary>
            /// The caller must pass the end it computed. The column accepts any DateTime, including
            /// an end before the start.
            /// </summary>
            public FinancialYearRow AddFinancialYearRow(DateTime start, DateTime end, bool isClosed, FinancialYearsRow parentFinancialYearsRowByFinancialYears_FinancialYear)
            {
                FinancialYearRow row = (FinancialYearRow)NewRow();
                row.start = start;
                row.end = end;
                row.isClosed = isClosed;
                row.FinancialYears_Id = parentFinancialYearsRowByFinancialYears_FinancialYear.FinancialYears_Id;
                Rows.Add(row);
                return row;
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new FinancialYearRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(FinancialYearRow);
            }
        }

        [Serializable]
        public partial class BalancesDataTable : TypedTableBase<BalancesRow>
        {
            public BalancesDataTable()
            {
                TableName = "Balances";
                Balances_IdColumn = AddKey(this, "Balances_Id");
                FinancialYear_IdColumn = AddColumn(this, "FinancialYear_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn Balances_IdColumn { get; private set; }
            public DataColumn FinancialYear_IdColumn { get; private set; }

            /// <summary>
            /// Each FinancialYear gets exactly one Balances row from InsertSIE, which is the only
            /// parent its Balance rows link to.
            /// </summary>
            public BalancesRow AddBalancesRow(FinancialYearRow parentFinancialYearRowByFinancialYear_Balances)
            {
                BalancesRow row = (BalancesRow)NewRow();
                row.FinancialYear_Id = parentFinancialYearRowByFinancialYear_Balances.FinancialYear_Id;
                Rows.Add(row);
                return row;
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new BalancesRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(BalancesRow);
            }
        }

        /// <summary>
        /// One amount on an account at a date; AccountId is the external account number. An item without an external
        /// account or a comment leaves that element out.
        /// </summary>
        [Serializable]
        public partial class BalanceDataTable : TypedTableBase<DataRow>
        {
            /// <summary>
            /// All four visible columns are elements, written in the order they are added here.
            /// </summary>
            public BalanceDataTable()
            {
                TableName = "Balance";
                AccountIdColumn = AddColumn(this, "AccountId", typeof(int), MappingType.Element);
                AmountColumn = AddColumn(this, "Amount", typeof(double), MappingType.Element);
                TransactionDateColumn = AddColumn(this, "TransactionDate", typeof(DateTime), MappingType.Element);
                CommentColumn = AddColumn(this, "Comment", typeof(string), MappingType.Element);
                Balances_IdColumn = AddColumn(this, "Balances_Id", typeof(int), MappingType.Hidden);
            }

            public DataColumn AccountIdColumn { get; private set; }
            public DataColumn AmountColumn { get; private set; }
            public DataColumn TransactionDateColumn { get; private set; }
            public DataColumn CommentColumn { get; private set; }
            public DataColumn Balances_IdColumn { get; private set; }

            /// <summary>
            /// AccountId and Comment are taken as object so DBNull can pass through. The int
            /// AccountId column converts the value it is given, and a value it cannot convert makes
            /// the assignment throw.
            /// </summary>
            public DataRow AddBalanceRow(object AccountId, double Amount, DateTime TransactionDate, object Comment, BalancesRow parentBalancesRowByBalances_Balance)
            {
                DataRow row = NewRow();
                row[AccountIdColumn] = AccountId;
                row[AmountColumn] = Amount;
                row[TransactionDateColumn] = TransactionDate;
                row[CommentColumn] = Comment;
                row[Balances_IdColumn] = parentBalancesRowByBalances_Balance.Balances_Id;
                Rows.Add(row);
                return row;
            }
        }

        #endregion

        #region Rows

        /// <summary>
        /// The typed root row. Only SIE_Id has a property; SIEType is reached through its column.
        /// </summary>
        public class SIERow : DataRow
        {
            /// <summary>
            /// The owning table is cast once in the constructor, so each property reads its column
            /// without a lookup.
            /// </summary>
            private SIEDataTable tableSIE;

            internal SIERow(DataRowBuilder rb) : base(rb)
            {
                tableSIE = (SIEDataTable)Table;
            }

            /// <summary>
            /// The cast to int cannot meet DBNull, because the key is auto-incremented and set not
            /// to allow nulls.
            /// </summary>
            public int SIE_Id
            {
                get { return (int)this[tableSIE.SIE_IdColumn]; }
                set { this[tableSIE.SIE_IdColumn] = value; }
            }
        }

        public partial class CompanyRow
        {
            /// <summary>
            /// Like tableSIE, this caches the owning table so the properties can reach its columns.
            /// </summary>
            private CompanyDataTable tableCompany;

            internal CompanyRow(DataRowBuilder rb) : base(rb)
            {
                tableCompany = (CompanyDataTable)Table;
            }

            /// <summary>
            /// The getter unboxes directly, so it throws on a row whose id is DBNull. Rows added
            /// through AddCompanyRow always have an id.
            /// </summary>
            public int id
            {
                get { return (int)this[tableCompany.idColumn]; }
                set { this[tableCompany.idColumn] = value; }
            }

            /// <summary>
            /// The getter casts directly to string, so reading a row whose name column holds DBNull
            /// throws.
            /// </summary>
            public string name
            {
                get { return (string)this[tableCompany.nameColumn]; }
                set { this[tableCompany.nameColumn] = value; }
            }
        }

        #endregion
    }
}
