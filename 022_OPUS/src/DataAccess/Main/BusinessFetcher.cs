/*
 * Loads business records and related data from the database into DataSets, and runs a few scalar
 * checks and updates. Each public method follows the same pattern: it sets the inherited command
 * fields (SelectString, selectParamsArrList, tableMapArray, UpdRowSource, CmdType), calls GetData,
 * then reads or returns DataSetToUse. When a method returns several result sets, its
 * DataTableMapping list names them in the order the statements run. Keys and relations are added
 * only after GetData, because the tables exist only once the data has been filled. Because the
 * command fields live on the instance, each call replaces the values the previous call set.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Linq;
using System.Text;

namespace OPUS.DataAccess.Main {
    /// <summary>
    /// Every query method overwrites DataSetToUse, so a DataSet returned by an earlier call stays
    /// with the caller and is not reused by later calls.
    /// </summary>
    public class BusinessFetcher : MainActorFetcher {
        public BusinessFetcher() {
        }

        protected virtual void SetSelectParams(int BusinessID) {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessID", BusinessID));
        }

        /// <summary>
        /// Maps the default first result set name "Table" to "Business", so callers can look the
        /// table up by name instead of by index.
        /// </summary>
        protected virtual void SetTableMapArray() {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Business"));
        }

        /// <summary>
        /// Covers a two-result-set command: the first result becomes "Business" and the second
        /// becomes "ImageActor". The command must return its results in that order.
        /// </summary>
        protected virtual void SetTableMapArray1() {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Business"));
            tableMapArray.Add(new DataTableMapping("Table1", "ImageActor"));
        }

        /// <summary>
        /// Gives names to the four result sets of GetBusinessWithEcoSettings, matching the order of
        /// its four SELECT statements. If a statement is added or moved, the names would land on
        /// the wrong tables.
        /// </summary>
        protected virtual void SetTableMapArray2() {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Business"));
            tableMapArray.Add(new DataTableMapping("Table1", "EnterpriseEcoSettings"));
            tableMapArray.Add(new DataTableMapping("Table2", "ImageActor"));
            tableMapArray.Add(new DataTableMapping("Table3", "Certificate"));
        }

        /// <summary>
        /// Must run after GetData, because it refers to the "Business" table that the fill creates.
        /// </summary>
        protected virtual void SetDataSetRelations() {
            SetPrimaryKeyConstraint(DataSetToUse, "Business", "ActorID", true, -1, -1);

            DataSetToUse.EnforceConstraints = true;
        }

        /// <summary>
        /// Keys both tables on ActorID and then links each Business row to its ImageActor rows, so
        /// a caller can use GetChildRows("ImageActor") on a business row.
        /// </summary>
        protected virtual void SetDataSetRelations1() {
            SetPrimaryKeyConstraint(DataSetToUse, "Business", "ActorID", true, -1, -1);

            SetPrimaryKeyConstraint(DataSetToUse, "ImageActor", "ActorID", true, -1, -1);


            DataSetToUse.EnforceConstraints = true;

            DataSetToUse.Tables["Business"].ChildRelations.Add("ImageActor",
                       DataSetToUse.Tables["Business"].Columns["ActorID"],
                       DataSetToUse.Tables["ImageActor"].Columns["ActorID"]);
        }

        /// <summary>
        /// Unlike SetDataSetRelations1, ImageActor here is keyed on ActorID plus ImageType, so one
        /// business can hold one image row per image type. Certificate is keyed on its own GUID and
        /// is linked back through BusinessActor_ID.
        /// </summary>
        protected virtual void SetDataSetRelations2() {
            SetPrimaryKeyConstraint(DataSetToUse, "Business", "ActorID", false, -1, -1);

            SetPrimaryKeyConstraint(DataSetToUse, "EnterpriseEcoSettings", "ActorID", false, -1, -1);

            // The key is composite: two ImageActor rows for the same actor are allowed only if
            // their ImageType values differ.
            var child = new string[] { "ActorID", "ImageType" };
                SetPrimaryKeyConstraint(DataSetToUse, "ImageActor", child);
            SetForeignKeyConstraint(DataSetToUse, "Business", "ImageActor", "ActorID", "ActorID");
            DataSetToUse.Tables["Business"].ChildRelations.Add("ImageActor",
                       DataSetToUse.Tables["Business"].Columns["ActorID"],
                       DataSetToUse.Tables["ImageActor"].Columns["ActorID"]);

            // Certificate rows point back to the business through BusinessActor_ID rather than
            // through ActorID, so the relation below pairs columns with different names.
            SetPrimaryKeyConstraint(DataSetToUse, "Certificate", "CertificateGUID", false);
            SetForeignKeyConstraint(DataSetToUse, "Business", "Certificate", "ActorID", "BusinessActor_ID");
            DataSetToUse.Tables["Business"].ChildRelations.Add("Certificate",
                       DataSetToUse.Tables["Business"].Columns["ActorID"],
                       DataSetToUse.Tables["Certificate"].Columns["BusinessActor_ID"]);

            // Constraints are switched on only after every key and relation has been added.
            DataSetToUse.EnforceConstraints = true;
        }

        /// <summary>
        /// Calls the SelectBusinessByID stored procedure, which is expected to return the business
        /// row first and its ImageActor rows second. The relation between them is added after the
        /// fill.
        /// </summary>
        public virtual DataSet GetBusinessByID(int BusinessID) {
            DataSetToUse = new DataSet();
            SelectString = "SelectBusinessByID";
            SetSelectParams(BusinessID);
            SetTableMapArray1();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();

            SetDataSetRelations1();

            return DataSetToUse;
        }

        /// <summary>
        /// Builds a comma-separated IN list from each ID list. For example, actorID [5, 7] with an
        /// empty RID gives "SELECT * FROM Business WHERE ActorID in(5, 7) ". With both lists
        /// filled, the two conditions are joined with OR, so a row that matches either list is
        /// returned.
        /// </summary>
        public virtual DataSet GetBusinessByID(List<int> actorID, List<int> RID) {
            var actorIDListString = new StringBuilder();
            var RIDString = new StringBuilder();
            for (int i = 0; i < actorID.Count; i++) {
                if (actorIDListString.Length > 0) {
                    actorIDListString.Append(", " + actorID[i].ToString());
                } else {
                    actorIDListString.Append(actorID[i].ToString());
                }
            }
            for (int i = 0; i < RID.Count; i++) {
                if (RIDString.Length > 0) {
                    RIDString.Append(", " + RID[i].ToString());
                } else {
                    RIDString.Append(RID[i].ToString());
                }
            }
            DataSetToUse = new DataSet();

            SelectString = "SELECT * FROM Business ";

            // The first condition that is present starts the WHERE clause. Any later condition is
            // added with OR, not AND.
            if(actorIDListString.Length > 0) {
                SelectString += "WHERE ActorID in(" + actorIDListString.ToString() + ") ";
            }
            if(RIDString.Length > 0) {
                if(actorIDListString.Length > 0) {
                    SelectString += " OR BusinessLicenseID in(" + RIDString.ToString() + ") ";
                } else {
                    SelectString += " WHERE BusinessLicenseID in(" + RIDString.ToString() + ") ";
                }
            }
            // With both lists empty, the query would have no filter at all. The ActorID = -1
            // condition limits it to rows with that exact ID.
            if (actorIDListString.Length == 0 && RIDString.Length == 0) {
                SelectString += " WHERE ActorID = -1 ";
            }
            

            // The query has no parameters, because the IDs are written into the SQL text. The list
            // is still replaced here so that parameters from an earlier call are not sent with
            // this command.
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Business"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Runs two statements in one batch. "lnkSignatureDeviceBusiness" gets the link rows for
        /// this business on this computer, and "SignatureDevice" gets every device on the computer,
        /// sorted by name, whether or not it is linked.
        /// </summary>
        public DataSet GetSignatureDeviceForBusiness(int businessID, int computerID) {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessID", businessID));
            selectParamsArrList.Add(new SqlParameter("@ComputerID", computerID));

            var sql = "SELECT * FROM lnkSignatureDeviceBusiness WHERE Business_ID = @BusinessID AND Computer_ID = @ComputerID; ";
            sql += "SELECT * FROM SignatureDevice WHERE Computer_ID = @ComputerID ORDER BY Name; ";

            SelectString = sql;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "lnkSignatureDeviceBusiness"));
            tableMapArray.Add(new DataTableMapping("Table1", "SignatureDevice"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns every column of every Signature row that belongs to the given journal entry.
        /// </summary>
        public DataSet GtalsaNixSignature(int journalID) {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@Journal_ID", journalID));

            var sql = "SELECT * FROM Signature WHERE Journal_ID = @Journal_ID ";

            SelectString = sql;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Signature"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Reads the same rows as GtalsaNixSignature but only the ID and date columns.
        /// </summary>
        public DataSet GtalsaNixSignatureCheck(int journalID) {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@Journal_ID", journalID));

            var sql = "SELECT SignatureID, SignatureDate FROM Signature WHERE Journal_ID = @Journal_ID ";

            SelectString = sql;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Signature"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// The LEFT JOIN keeps signatures that have no matching User row; for those, Username comes
        /// back null. Rows are sorted by SignatureDate, oldest first.
        /// </summary>
        public DataSet GtalsaNixSignatureHistory(int journalID) {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@Journal_ID", journalID));

            var sql = "SELECT S.SignatureDate, U.Username, S.SignatureData ";
            sql += "FROM [Signature] S LEFT JOIN [User] U ON S.[User_ID] = U.UserID WHERE Journal_ID = @Journal_ID ";
            sql += "ORDER BY S.SignatureDate ";

            SelectString = sql;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Signature"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Only businesses with ActiveLicense = 1 are returned. NoEmployees is a correlated
        /// subquery that counts the lnkEmployeeBusiness rows for each business; for example, three
        /// links give NoEmployees = 3.
        /// </summary>
        public virtual DataSet GetBusinessesForArchive() {
            DataSetToUse = new DataSet();
            SelectString = @"select ActorID, Active, CompanyName, (Select Count(*) FROM lnkEmployeeBusiness WHERE Business_ID = ActorID) AS NoEmployees FROM Business WHERE ActiveLicense = 1";

            SetTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Sends one statement when activating and two when deactivating. Deactivation first
        /// deletes every employee link for the business and then sets Active = 0. Activation only
        /// sets Active = 1 and does not bring back links that were deleted. RevDate is set to the
        /// server time in both cases.
        /// </summary>
        public virtual void ActivateBusiness(int BusinessID, bool activate) {
            DataSetToUse = new DataSet();
            if(activate) {
                SelectString = "UPDATE MainActor SET Active = 1, RevDate = GETDATE() WHERE ActorID = " + BusinessID.ToString();
            } else {
                SelectString = "DELETE FROM lnkEmployeeBusiness WHERE Business_ID =" + BusinessID.ToString() +  ";UPDATE MainActor SET Active = 0, RevDate = GETDATE() WHERE ActorID = " + BusinessID.ToString();
            }
            

            // The command is run through GetData as well, and the resulting DataSet is not
            // returned to the caller.
            SetTableMapArray1();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
        }

        /// <summary>
        /// Returns the ID and company name of each business the employee is linked to, through an
        /// inner join on lnkEmployeeBusiness.
        /// </summary>
        public virtual DataSet GetBusinessByEmployeeID(int EmployeeID) {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", EmployeeID));

            tableMapArray = new ArrayList();

            SelectString = @"SELECT MainActor.ActorID, CompanyName FROM lnkEmployeeBusiness, MainActor WHERE MainActor.ActorID = lnkEmployeeBusiness.Business_ID AND lnkEmployeeBusiness.Employee_ID = @EmployeeID";
            tableMapArray.Add(new DataTableMapping("Table", "Business"));

            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Only the BusinessLicenseID column of the given row is used. The DataRow indexer throws
        /// an exception if the row has no such column. The result table is named "Business", even
        /// though the query reads MainActor and BusinessActor.
        /// </summary>
        public virtual DataSet getBusinessActorID(DataRow businessRow) {

            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessLicenseID", businessRow["BusinessLicenseID"]));

            tableMapArray = new ArrayList();

            SelectString = @"SELECT MainActor.ActorID, MainActor.Firstname, MainActor.Lastname, BusinessActor.BusinessLicenseID FROM MainActor, BusinessActor WHERE MainActor.ActorID = BusinessActor.ActorID AND BusinessActor.BusinessLicenseID = @BusinessLicenseID ";
            tableMapArray.Add(new DataTableMapping("Table", "Business"));

            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        
        /// <summary>
        /// Turns the IDs into an IN list; for example, [3, 4] gives "in(3, 4)". An empty list
        /// becomes "in(-1)", so the SQL stays valid and matches only a row with ActorID -1.
        /// </summary>
        public virtual DataSet GetBusinessByID(List<int> businessID) {
            var businessIDString = new StringBuilder();
            DataSetToUse = new DataSet();
            for(int i = 0; i < businessID.Count; i++) {
                if (businessIDString.Length > 0) {
                    businessIDString.Append(", " + businessID[i].ToString());
                } else {
                    businessIDString.Append(businessID[i].ToString());
                }
            }
            if(businessIDString.Length == 0) {
                businessIDString.Append("-1");
            }
            SelectString = "SELECT * From Business WHERE ActorID in(" + businessIDString + ")";

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Business"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Uses the SelectBusinessList stored procedure. After the fill, Business gets its primary
        /// key on ActorID.
        /// </summary>
        public virtual DataSet GetBusinessList() {
            DataSetToUse = new DataSet();
            SelectString = "SelectBusinessList";
            SetTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();

            SetDataSetRelations();

            return DataSetToUse;
        }

        /// <summary>
        /// DISTINCT removes duplicate EmailExtranet values, so an employee linked to two businesses
        /// that share a value gets it once. The WHERE condition on E.Employee_ID keeps only
        /// businesses that have a link row for this employee.
        /// </summary>
        public virtual DataSet GetHerIdsForActiveUserBusinessByEmployeeId(int employeeId) {
            DataSetToUse = new DataSet();
            SelectString = @"SELECT DISTINCT EmailExtranet AS HerId FROM Business B LEFT JOIN lnkEmployeeBusiness E ON B.ActorID = E.Business_ID WHERE ActiveLicense = 1 AND E.Employee_ID = @EmployeeID";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeId));

            tableMapArray = new ArrayList();

            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns the ActorIDs of businesses with ActiveLicense = 1 as a plain list. The first
        /// table is read by index, so its name does not matter.
        /// </summary>
        public virtual List<int> GetActiveBusinesses() {
            DataSetToUse = new DataSet();

            SelectString = @"SELECT ActorID FROM BusinessActor WHERE ActiveLicense =  1";
            SourceTable = "BusinessActor";
            
            CmdType = CommandType.Text;
            GetData();

            return (from r in DataSetToUse.Tables[0].AsEnumerable() select r.Field<int>("ActorID")).ToList();
        }

        /// <summary>
        /// Returns true if either flag is set on the business row. The catch returns false when no
        /// row is found, and also when either column is DBNull, because the bool cast fails in that
        /// case.
        /// </summary>
        public bool IsNorwegianRegisteredCompany(int businessID) {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", businessID));

            SelectString = "Select RegistratedCompany,  NorwegianRegisteredCompany from BusinessActor where ActorID = @ActorID";
            SourceTable = "BusinessActor";

            CmdType = CommandType.Text;
            GetData();

            try {
                DataRow r = DataSetToUse.Tables[0].Rows[0];
                return (bool)r["RegistratedCompany"] || (bool)r["NorwegianRegisteredCompany"];
            } catch {
                return false;
            }
        }

        public virtual DataSet GetBusinessWithEcoSettings(int BusinessID) {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessID", BusinessID));

            string norParans = "";
            // This fragment is spliced into the middle of the column list and ends with ", " so
            // that the next column follows on correctly.
            norParans = "dbo.Business.NorwegianRegisteredCompany, dbo.Business.SubunitNumber, dbo.Business.SFM, dbo.Business.OrgNrHealthID, ";

            DataSetToUse = new DataSet();
            SelectString = @"
DECLARE @EnterpriseID int 
SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)
SELECT  Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo, 
        Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType, 
        Business.InvoiceExtCheck, Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.ResponsibilityNo, Business.SupplierNo, Business.ClinicNo, Business.AddressID, 
        Business.TS_Address, Business.Name, Business.Address1, Business.Address2, Business.City, Business.PostalCode, Business.MunicipalityCode, 
        Business.AddressDiffer, Business.Home, Business.[Work], Business.Fax, Business.Mobile, Business.ActorID, Business.TS_MainActor, 
        Business.ClassicID, Business.ActorType, Business.RegDate, Business.RevDate, Business.Active, Business.ActiveLicense, Business.Notes, Business.CreationType, 
        Business.Country, Business.HaveNBActor, Business.Email, Business.OrgNo, Business.CompanyName, Business.Title, Business.FirstName, 
        Business.LastName, Business.Initials, Business.DisplayedName, Business.BirthDate, dbo.Business.PersonalNo, 
        Business.Sex, Business.Profession, Business.Picture, Business.AccountType, Business.AccountNumber, Business.CATType, Business.CATShopID, Business.CATTermID, Business.IBANNr, Business.BICCode, Business.EmailExtranet, 
        " + norParans + @"        
        Business.UseCompanySpecificReportTexts, Business.ChildAllowance, 
        dbo.EconomySettingActor.ReminderFee, dbo.EconomySettingActor.DaysToDue, dbo.EconomySettingActor.DaysDueToReminder1, 
        dbo.EconomySettingActor.DaysDueToReminder2, dbo.EconomySettingActor.DaysToDeptRecovery, dbo.EconomySettingActor.MinInterestFee, 
        dbo.EconomySettingActor.DaysBeforeInterest, dbo.EconomySettingActor.DeptRecoveryFee, dbo.EconomySettingActor.InvoiceFee, 
        dbo.EconomySettingActor.PatDealsWithDentInc, dbo.EconomySettingActor.PatDoNotDealWithHygInc, dbo.EconomySettingActor.InterestRate, dbo.EconomySettingActor.DaysReminder, 
        dbo.EconomySettingActor.ReminderFee2, dbo.EconomySettingActor.MinLoss, dbo.EconomySettingActor.AdmFee, 
        dbo.EconomySettingActor.AbsenteeFee, dbo.EconomySettingActor.UseAdminFee, dbo.EconomySettingActor.StandardAdminFee, 
        dbo.EconomySettingActor.ExportInvoicesForAllBussines, dbo.EconomySettingActor.ExportFileType, dbo.EconomySettingActor.ExportFilePath, dbo.EconomySettingActor.ExportInvoiceStatus, dbo.EconomySettingActor.ExportInvoiceDate, dbo.EconomySettingActor.RollbackFeesForCredicare, 
        dbo.EconomySettingActor.BellarenCostCenter, 
        dbo.EconomySettingActor.AutogenHygien, dbo.EconomySettingActor.AutogenAmount, dbo.EconomySettingActor.AutogenProductNo, dbo.EconomySettingActor.PaymentRejectDate, dbo.EconomySettingActor.PaymentReject 
FROM dbo.Business 
    LEFT OUTER JOIN dbo.EconomySettingActor ON dbo.Business.ActorID = dbo.EconomySettingActor.ActorID 
WHERE dbo.Business.ActorID = @BusinessID 
SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID 
SELECT * FROM ImageActor WHERE ActorID = @BusinessID 
SELECT * FROM Certificate WHERE CertificateType = 1 AND BusinessActor_ID = @BusinessID";
            // The four mappings must stay in step with the four SELECT statements above.
            SetTableMapArray2();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            // Keys and relations are added only after the fill, because they refer to all four
            // filled tables.
            SetDataSetRelations2();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns the EmailSetting rows for the business, including the SMTP connection and sender
        /// fields, in a table named "EmailSetting".
        /// </summary>
        public virtual DataSet GetBusinessEmailSetting(int businessID) {
            SelectString = @"SELECT EmailSettingGUID, Business_ID, SenderName, SenderEmail, SMTPServer, SMTPPort, UseVerification, SMTPUsername, SMTPPassword, BCC, CC, RequireSSL, ProxyServer, ProxyPort FROM EmailSetting WHERE Business_ID = @BusinessID";
            DataSetToUse = new DataSet();

            var tableMap = new ArrayList();
            tableMap.Add(new DataTableMapping("Table", "EmailSetting"));

            tableMapArray = tableMap;

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessID", businessID));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns true when no other business uses this OCRID; the business's own row is left out
        /// through ActorID. A null OCRID is compared as an empty string, and single quotes are
        /// doubled so they stay inside the SQL string literal. For example, if two other businesses
        /// have the OCRID, COUNT is 2 and the method returns false.
        /// </summary>
        public virtual bool CheckUniqueBusinessOCRID(string OCRID, int BusinessID) {
            object o = ExecuteSQLScalar("SELECT COUNT(ActorID) FROM BusinessActor WHERE OCRID = '" + (OCRID ?? "").Replace("'", "''") + "' AND NOT ActorID = " + BusinessID.ToString());
            if(o == null) {
                return true;
            } else if (o.GetType() == typeof(DBNull)) {
                return true;
            } else if ((int)o > 0) {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Returns the other businesses that have this ClinicNo. An empty "Business" table means
        /// the number is not in use elsewhere. A null clinicID is compared as an empty string.
        /// </summary>
        public virtual DataSet CheckUniqueBusinessClinicID(string clinicID, int BusinessID) {
            SelectString = "SELECT MainActor.ActorID, Companyname FROM BusinessActor, MainActor WHERE BusinessActor.ActorID = MainActor.ActorID AND ClinicNO = @ClinicNO AND NOT MainActor.ActorID = " + BusinessID.ToString();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ClinicNO", clinicID ?? ""));
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Business"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Reads only the TVRNo column of one BusinessActor row. An empty table means no row has
        /// that ActorID.
        /// </summary>
        public virtual DataSet GetLastTvrNo(int actorID) {
            SelectString = "SELECT TVRNo FROM BusinessActor WHERE ActorID = " + actorID.ToString();
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "BusinessActor"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();            

            return DataSetToUse;
        }

        public virtual DataSet GetBusinessByClinicId(int clinicId) {
            DataSetToUse = new DataSet();
            SelectString = "SELECT * FROM Business WHERE BusinessLicenseId = @ClinicId";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ClinicId", clinicId));

            SetTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            SetDataSetRelations();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns how many of the given license IDs do not match any BusinessActor row. For
        /// example, [10, 11, 12] with two matching rows gives 3 - 2 = 1. If the count comes back as
        /// a type other than Int32, intO stays 0 and the whole list count is returned.
        /// </summary>
        public int CheckBusinessExists(List<int> businessLicenseID) {
            var businessIDString = new StringBuilder();
            for(int i = 0; i < businessLicenseID.Count; i++) {
                if (businessIDString.Length > 0) {
                    businessIDString.Append(", " + businessLicenseID[i].ToString());
                } else {
                    businessIDString.Append(businessLicenseID[i].ToString());
                }
            }
            var sql = "SELECT COUNT(*) FROM BusinessActor WHERE BusinessLicenseID in(" + businessIDString.ToString() + ")"; 
            object o = ExecuteSQLScalar(sql);
            int intO = 0;
            if(o.GetType() == typeof(Int32)) {
                intO = (Int32)o;
            }
            int count = businessLicenseID.Count - intO;
            return count;
        }

        /// <summary>
        /// Returns the ActorID of every BusinessActor row, whether or not its license is active, in
        /// a table named "Business".
        /// </summary>
        public virtual DataSet GetBusinessIDList() {
            DataSetToUse = new DataSet();
            SelectString = @"Select ActorID FROM BusinessActor";
            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Business"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public string GetMasterDB() {
            DataSetToUse = new DataSet();

            SelectString = @"SELECT @@version AS Version";

            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            if(DataSetToUse.Tables[0].Rows[0]["Version"].ToString().Contains("2008")) {
                return "master.";
            } else {
                return "";
            }
        }

        /// <summary>
        /// COUNT always returns exactly one row, so Rows[0] is always present. Only signatures with
        /// a non-null SignatureDate are counted. The subquery must find at most one Journal row for
        /// the invoice, otherwise the database raises an error. If it finds none, Journal_ID is
        /// compared with NULL, the count is 0 and the method returns false.
        /// </summary>
        public bool IsInvoiceSigned(int invoiceId) {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@InvoiceID", invoiceId));

            var sql = @"SELECT COUNT(SignatureID) AS SignatureCount FROM Signature WHERE Journal_ID = (SELECT ID FROM Journal WHERE Kode = 22000 AND FaktID = @InvoiceID) AND SignatureDate IS NOT NULL ";

            SelectString = sql;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Signature"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return (int)DataSetToUse.Tables["Signature"].Rows[0]["SignatureCount"] > 0;
        }

        /// <summary>
        /// Joins Signature to Journal on the invoice and keeps only the one row with the highest
        /// NoX. The table is empty when the invoice has no signature.
        /// </summary>
        public DataSet GetLatestJournalSignature(int invoiceId) {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@InvoiceID", invoiceId));

            var sql = @"SELECT TOP 1 SignatureData FROM Signature S INNER JOIN Journal J ON S.Journal_ID = J.ID WHERE J.FaktID = @InvoiceID ORDER BY NoX DESC";

            SelectString = sql;
            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Signature"));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }
    }
}
