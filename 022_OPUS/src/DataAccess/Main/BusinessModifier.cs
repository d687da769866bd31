/*
 * Saves business-related data: business records, e-mail settings, certificates, signatures, logos,
 * economy-setting defaults and employee links. Each method loads the inherited command state (the
 * insert, update and delete parameter arrays and texts, SourceTable and CmdType) and then calls
 * SaveData or ExecuteNonQuery. Methods that take a DataSet bind parameters to DataTable columns,
 * so values come from each changed row. Methods that take plain arguments bind fixed values and
 * call SaveData with no DataSet. Because this state lives on the instance, every field a save
 * depends on must be set before the call, and overlapping calls on one instance would overwrite
 * each other's setup.
 */
namespace OPUS.DataAccess.Main
{
    using System;
    using System.Data;
    using System.Data.SqlClient;

    /// <summary>
    /// Every method follows one pattern: fill the inherited parameter arrays and command strings,
    /// choose SourceTable and CmdType, then save. A field a method does not assign keeps whatever
    /// value an earlier call on the same instance left there.
    /// </summary>
    public class BusinessModifier : MainActorModifier
    {
        #region methods
        public BusinessModifier() { }

        /// <summary>
        /// Removes business rows through the DeleteBusiness stored procedure. The same DataSet
        /// instance is returned, not a copy, so the caller keeps working on the object it passed
        /// in.
        /// </summary>
        public virtual DataSet DeleteBusinessToSource(DataSet updatedDataSet)
        {
            // @BusinessID reads the ActorID column and @TS_Business reads the TS_MainActor column,
            // both from the Current row version, so the procedure receives the stored timestamp
            // alongside the key.
            this.deleteParams = new SqlParameter[]
            {
                new SqlParameter("@BusinessID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorID", DataRowVersion.Current, ""),
                new SqlParameter("@TS_Business", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "TS_MainActor", DataRowVersion.Current, "")
            };

            // Blanking the insert and update texts leaves only the delete command configured for
            // this save.
            this.InsertString = "";
            this.UpdateString = "";
            this.DeleteString = "DeleteBusiness";
            // SourceTable names the DataSet table to work on, as the Tables.Contains checks in the
            // password methods show.
            this.SourceTable = "Business";
            // With StoredProcedure the strings are procedure names, not SQL text. SqlClient binds
            // procedure parameters by name, so the order of the array entries does not matter.
            this.CmdType = CommandType.StoredProcedure;

            // Every DataSet save in this class passes these UpdateRowSource arguments.
            // FirstReturnedRecord lets a row returned by a command refresh the DataRow it came
            // from.
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        public virtual DataSet UpdateBusinessToSource(DataSet updatedDataSet, bool updateEcoSettings)
        {
            // Insert parameters. The last string argument of each one names the source DataTable
            // column, and several names differ from their columns: @BusinessID takes ActorID and
            // @BusinessName takes CompanyName. Unlike the update list, this one carries @RegDate
            // and @RevDate but no timestamp and no @UpdateEcoSettings.
            this.insertParams = new SqlParameter[]{
                new SqlParameter("@BusinessID", SqlDbType.Int, 4, "ActorID"),
                new SqlParameter("@BusinessName", SqlDbType.VarChar, 50, "CompanyName"),
                new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo"),
                new SqlParameter("@Active", SqlDbType.Bit, 1, "Active"),
                new SqlParameter("@ActiveLicense", SqlDbType.Bit, 1, "ActiveLicense"),
                new SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes"),
                new SqlParameter("@RegDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "RegDate", DataRowVersion.Current, ""),
                new SqlParameter("@RevDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "RevDate", DataRowVersion.Current, ""),
                new SqlParameter("@Home", SqlDbType.VarChar, 50, "Home"),
                new SqlParameter("@Work", SqlDbType.VarChar, 50, "Work"),
                new SqlParameter("@Fax", SqlDbType.VarChar, 50, "Fax"),
                new SqlParameter("@Mobile", SqlDbType.VarChar, 50, "Mobile"),
                new SqlParameter("@Address1", SqlDbType.VarChar, 50, "Address1"),
                new SqlParameter("@Address2", SqlDbType.VarChar, 50, "Address2"),
                new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, "PostalCode"),
                new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, "MunicipalityCode"),                
                new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, "AddressDiffer"),
                new SqlParameter("@City", SqlDbType.VarChar, 50, "City"),
                new SqlParameter("@FirstName", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "FirstName", DataRowVersion.Current, ""),
                new SqlParameter("@LastName", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "LastName", DataRowVersion.Current, ""),
                new SqlParameter("@Title", SqlDbType.VarChar, 20, ParameterDirection.Input, false, 10, 0, "Title", DataRowVersion.Current, ""),
                new SqlParameter("@Initials", SqlDbType.VarChar, 6, ParameterDirection.Input, false, 10, 0, "Initials", DataRowVersion.Current, ""),
                new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40, "PersonalNo"),
                new SqlParameter("@Sex", SqlDbType.TinyInt, 1, "Sex"),
                new SqlParameter("@Profession", SqlDbType.VarChar, 50, "Profession"),
                new SqlParameter("@Email", SqlDbType.VarChar, 50, "Email"),
                new SqlParameter("@BirthDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "BirthDate", DataRowVersion.Current, ""),
                new SqlParameter("@AccountType", SqlDbType.SmallInt, 2, "AccountType"),
                new SqlParameter("@AccountNumber", SqlDbType.VarChar, 20, "AccountNumber"),
                new SqlParameter("@BusinessLicenseID", SqlDbType.Int, 4, "BusinessLicenseID"),
                new SqlParameter("@RespEmployee_ID", SqlDbType.Int, 4, "RespEmployee_ID"),
                new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID"),
                new SqlParameter("@RegistratedCompany", SqlDbType.Bit, 1, "RegistratedCompany"),
                new SqlParameter("@UseOCR", SqlDbType.Bit, 1, "UseOCR"),
                new SqlParameter("@OCRID", SqlDbType.VarChar, 10, "OCRID"),
                new SqlParameter("@PaymReceiver", SqlDbType.SmallInt, 2, "PaymReceiver"),
                new SqlParameter("@InvoiceType", SqlDbType.SmallInt, 2, "InvoiceType"),
                new SqlParameter("@InvoiceExtCheck", SqlDbType.Bit, 1, "InvoiceExtCheck"),
                new SqlParameter("@UseEnterpriseEcoSettings", SqlDbType.Bit, 1, "UseEnterpriseEcoSettings"),
                new SqlParameter("@CostCenter", SqlDbType.VarChar, 20, "CostCenter"),
                new SqlParameter("@ResponsibilityNo", SqlDbType.VarChar, 20, "ResponsibilityNo"),
                new SqlParameter("@SupplierNo", SqlDbType.VarChar, 20, "SupplierNo"),
                new SqlParameter("@ClinicNo", SqlDbType.VarChar, 20, "ClinicNo"),
                new SqlParameter("@ReminderFee", SqlDbType.Decimal, 5, "ReminderFee"),
                new SqlParameter("@DaysToDue", SqlDbType.SmallInt, 2, "DaysToDue"),
                new SqlParameter("@DaysDueToReminder1", SqlDbType.SmallInt, 2, "DaysDueToReminder1"),
                new SqlParameter("@DaysDueToReminder2", SqlDbType.SmallInt, 2, "DaysDueToReminder2"),
                new SqlParameter("@DaysToDeptRecovery", SqlDbType.SmallInt, 2, "DaysToDeptRecovery"),
                new SqlParameter("@MinInterestFee", SqlDbType.Decimal, 5, "MinInterestFee"),
                new SqlParameter("@DaysBeforeInterest", SqlDbType.SmallInt, 2, "DaysBeforeInterest"),
                new SqlParameter("@DeptRecoveryFee", SqlDbType.Decimal, 5, "DeptRecoveryFee"),
                new SqlParameter("@InvoiceFee", SqlDbType.Decimal, 5, "InvoiceFee"),
                new SqlParameter("@PatDealsWithDentInc", SqlDbType.Bit, 1,"PatDealsWithDentInc"),
                new SqlParameter("@InterestRate", SqlDbType.Decimal, 5, "InterestRate"),

                new SqlParameter("@DaysReminder", SqlDbType.SmallInt, 2, "DaysReminder" ),
                new SqlParameter("@ReminderFee2", SqlDbType.Decimal, 5, "ReminderFee2"  ),
                new SqlParameter("@MinLoss", SqlDbType.Decimal, 5, "MinLoss"  ),
                new SqlParameter("@AdmFee", SqlDbType.Bit, 1, "AdmFee"  ),
                new SqlParameter("@AbsenteeFee", SqlDbType.Decimal, 5, "AbsenteeFee"  ),

                // NEW
                new SqlParameter("@CATType", SqlDbType.Int, 4, "CATType" ),
                new SqlParameter("@CATShopID", SqlDbType.VarChar, 8, "CATShopID"  ),
                new SqlParameter("@CATTermID", SqlDbType.VarChar, 8, "CATTermID"  ),
                new SqlParameter("@IBANNr", SqlDbType.VarChar, 20, "IBANNr"  ),
                new SqlParameter("@BICCode", SqlDbType.VarChar, 8, "BICCode"  ),

                // Krav Id:3022: Rallavik E-faktura
                new SqlParameter("@ExportInvoicesForAllBussines", SqlDbType.Bit, 1, "ExportInvoicesForAllBussines" ),
                new SqlParameter("@ExportFileType", SqlDbType.TinyInt,1, "ExportFileType"),
                new SqlParameter("@ExportFilePath", SqlDbType.NVarChar, 4000, "ExportFilePath" ),
                new SqlParameter("@ExportInvoiceStatus", SqlDbType.SmallInt, 2, "ExportInvoiceStatus" ),

                /*Krav 3550 Påminnelsesmail*/
                new SqlParameter("@EmailExtraNet", SqlDbType.VarChar, 50, "EmailExtraNet"),
                new SqlParameter("@PatDoNotDealWithHygInc", SqlDbType.Bit, 1, "PatDoNotDealWithHygInc"),
                new SqlParameter("@UseCompanySpecificReportTexts",SqlDbType.Bit,1, "UseCompanySpecificReportTexts"),
                new SqlParameter("@EKelaFee",SqlDbType.Decimal, 5, "EKelaFee"),
                new SqlParameter("@UseAdminFee",SqlDbType.Bit, 1, "UseAdminFee"),
                new SqlParameter("@StandardAdminFee",SqlDbType.Decimal, 5, "StandardAdminFee"),
                new SqlParameter("@ChildAllowance",SqlDbType.Decimal, 9, "ChildAllowance"),

                /*Krav 5046 feb.-2014*/
                new SqlParameter("@ExportInvoiceDate", SqlDbType.DateTime, 8, "ExportInvoiceDate"),
                new SqlParameter("@RollbackFeesForCredicare", SqlDbType.Bit, 1, "RollbackFeesForCredicare"),
                new SqlParameter("@PaymentRejectDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, true, 10, 0, "PaymentRejectDate", DataRowVersion.Current, ""),
                new SqlParameter("@PaymentReject", SqlDbType.Bit, 1, "PaymentReject"),

                new SqlParameter("@NorwegianRegisteredCompany", SqlDbType.Bit, 1, "NorwegianRegisteredCompany"),
                new SqlParameter("@BellarenCostCenter", SqlDbType.VarChar, 20, "BellarenCostCenter"),

                new SqlParameter("@SubunitNumber", SqlDbType.VarChar, 20, "SubunitNumber"),

                new SqlParameter("@AutogenHygien", SqlDbType.Bit, 1, "AutogenHygien"),
                new SqlParameter("@AutogenAmount", SqlDbType.Decimal, 9, "AutogenAmount"),
                new SqlParameter("@AutogenProductNo", SqlDbType.SmallInt, 2, "AutogenProductNo"),
                new SqlParameter("@SFM", SqlDbType.Bit, 1, "SFM"),

                new SqlParameter("@OrgNrHealthID", SqlDbType.VarChar, 20, "OrgNrHealthID")
                };

            // Update parameters mirror the insert list minus the registration dates, plus
            // @TS_Business (typed Timestamp, from TS_MainActor) and @UpdateEcoSettings. A new
            // Business column has to be added to both arrays to reach both procedures. SQL Server
            // rejects a procedure call that sends a parameter the procedure does not declare.
            this.updateParams = new SqlParameter[]{
                new SqlParameter("@BusinessID", SqlDbType.Int, 4, "ActorID"),
                new SqlParameter("@BusinessName", SqlDbType.VarChar, 50, "CompanyName"),
                new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo"),
                new SqlParameter("@Active", SqlDbType.Bit, 1, "Active"),
                new SqlParameter("@ActiveLicense", SqlDbType.Bit, 1, "ActiveLicense"),
                new SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes"),
                new SqlParameter("@Home", SqlDbType.VarChar, 50, "Home"),
                new SqlParameter("@Work", SqlDbType.VarChar, 50, "Work"),
                new SqlParameter("@Fax", SqlDbType.VarChar, 50, "Fax"),
                new SqlParameter("@Mobile", SqlDbType.VarChar, 50, "Mobile"),
                new SqlParameter("@Address1", SqlDbType.VarChar, 50, "Address1"),
                new SqlParameter("@Address2", SqlDbType.VarChar, 50, "Address2"),
                new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, "PostalCode"),
                new SqlParameter("@City", SqlDbType.VarChar, 50, "City"),
                new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, "MunicipalityCode"),
                new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, "AddressDiffer"),
                new SqlParameter("@FirstName", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "FirstName", DataRowVersion.Current, ""),
                new SqlParameter("@LastName", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "LastName", DataRowVersion.Current, ""),
                new SqlParameter("@Title", SqlDbType.VarChar, 20, ParameterDirection.Input, false, 10, 0, "Title", DataRowVersion.Current, ""),
                new SqlParameter("@Initials", SqlDbType.VarChar, 6, ParameterDirection.Input, false, 10, 0, "Initials", DataRowVersion.Current, ""),
                new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40, "PersonalNo"),
                new SqlParameter("@Sex", SqlDbType.TinyInt, 1, "Sex"),
                new SqlParameter("@Profession", SqlDbType.VarChar, 50, "Profession"),
                new SqlParameter("@Email", SqlDbType.VarChar, 50, "Email"),
                new SqlParameter("@BirthDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "BirthDate", DataRowVersion.Current, ""),
                new SqlParameter("@AccountType", SqlDbType.SmallInt, 2, "AccountType"),
                new SqlParameter("@AccountNumber", SqlDbType.VarChar, 20, "AccountNumber"),
                new SqlParameter("@BusinessLicenseID", SqlDbType.Int, 4, "BusinessLicenseID"),
                new SqlParameter("@TS_Business", SqlDbType.Timestamp, 0, "TS_MainActor"),
                new SqlParameter("@RespEmployee_ID", SqlDbType.Int, 4, "RespEmployee_ID"),
                new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID"),
                new SqlParameter("@RegistratedCompany", SqlDbType.Bit, 1, "RegistratedCompany"),
                new SqlParameter("@UseOCR", SqlDbType.Bit, 1, "UseOCR"),
                new SqlParameter("@OCRID", SqlDbType.VarChar, 10, "OCRID"),
                new SqlParameter("@PaymReceiver", SqlDbType.SmallInt, 2, "PaymReceiver"),
                new SqlParameter("@InvoiceType", SqlDbType.SmallInt, 2, "InvoiceType"),
                new SqlParameter("@InvoiceExtCheck", SqlDbType.Bit, 1, "InvoiceExtCheck"),
                new SqlParameter("@UseEnterpriseEcoSettings", SqlDbType.Bit, 1, "UseEnterpriseEcoSettings"),
                new SqlParameter("@CostCenter", SqlDbType.VarChar, 20, "CostCenter"),
                new SqlParameter("@ResponsibilityNo", SqlDbType.VarChar, 20, "ResponsibilityNo"),
                new SqlParameter("@SupplierNo", SqlDbType.VarChar, 20, "SupplierNo"),
                new SqlParameter("@ClinicNo", SqlDbType.VarChar, 20, "ClinicNo"),

                new SqlParameter("@ReminderFee", SqlDbType.Decimal, 5, "ReminderFee"),
                new SqlParameter("@DaysToDue", SqlDbType.SmallInt, 2, "DaysToDue"),
                new SqlParameter("@DaysDueToReminder1", SqlDbType.SmallInt, 2, "DaysDueToReminder1"),
                new SqlParameter("@DaysDueToReminder2", SqlDbType.SmallInt, 2, "DaysDueToReminder2"),
                new SqlParameter("@DaysToDeptRecovery", SqlDbType.SmallInt, 2, "DaysToDeptRecovery"),
                new SqlParameter("@MinInterestFee", SqlDbType.Decimal, 5, "MinInterestFee"),
                new SqlParameter("@DaysBeforeInterest", SqlDbType.SmallInt, 2, "DaysBeforeInterest"),
                new SqlParameter("@DeptRecoveryFee", SqlDbType.Decimal, 5, "DeptRecoveryFee"),
                new SqlParameter("@InvoiceFee", SqlDbType.Decimal, 5, "InvoiceFee"),
                new SqlParameter("@PatDealsWithDentInc", SqlDbType.Bit, 1,"PatDealsWithDentInc"),
                new SqlParameter("@InterestRate", SqlDbType.Decimal, 5, "InterestRate"),

                new SqlParameter("@DaysReminder", SqlDbType.SmallInt, 2, "DaysReminder" ),
                new SqlParameter("@ReminderFee2", SqlDbType.Decimal, 5, "ReminderFee2"  ),
                new SqlParameter("@MinLoss", SqlDbType.Decimal, 5, "MinLoss"  ),
                new SqlParameter("@AdmFee", SqlDbType.Bit, 1, "AdmFee"  ),
                new SqlParameter("@AbsenteeFee", SqlDbType.Decimal, 5, "AbsenteeFee"  ),

                new SqlParameter("@UpdateEcoSettings", updateEcoSettings),

                // NEW
                new SqlParameter("@CATType", SqlDbType.Int, 4, "CATType" ),
                new SqlParameter("@CATShopID", SqlDbType.VarChar, 8, "CATShopID"  ),
                new SqlParameter("@CATTermID", SqlDbType.VarChar, 8, "CATTermID"  ),
                new SqlParameter("@IBANNr", SqlDbType.VarChar, 20, "IBANNr"  ),
                new SqlParameter("@BICCode", SqlDbType.VarChar, 8, "BICCode"  ),

                // Krav Id:3022: Rallavik E-faktura
                new SqlParameter("@ExportInvoicesForAllBussines", SqlDbType.Bit, 1, "ExportInvoicesForAllBussines" ),
                new SqlParameter("@ExportFileType", SqlDbType.TinyInt,1, "ExportFileType"),
                new SqlParameter("@ExportFilePath", SqlDbType.NVarChar, 4000, "ExportFilePath" ),
                new SqlParameter("@ExportInvoiceStatus", SqlDbType.SmallInt, 2, "ExportInvoiceStatus" ),

                 /*Krav 3550 Påminnelsesmail*/
                new SqlParameter("@EmailExtraNet", SqlDbType.VarChar, 50, "EmailExtraNet"),
                 new SqlParameter("@PatDoNotDealWithHygInc", SqlDbType.Bit, 1, "PatDoNotDealWithHygInc"),
                 new SqlParameter("@UseCompanySpecificReportTexts",SqlDbType.Bit,1, "UseCompanySpecificReportTexts"),
                new SqlParameter("@EKelaFee",SqlDbType.Decimal, 5, "EKelaFee"),
                new SqlParameter("@UseAdminFee",SqlDbType.Bit, 1, "UseAdminFee"),
                new SqlParameter("@StandardAdminFee",SqlDbType.Decimal, 5, "StandardAdminFee"),
                new SqlParameter("@ChildAllowance",SqlDbType.Decimal, 9, "ChildAllowance"),

                /*Krav 5046 feb.-2014*/
                new SqlParameter("@ExportInvoiceDate", SqlDbType.DateTime, 8, "ExportInvoiceDate"),
                new SqlParameter("@RollbackFeesForCredicare", SqlDbType.Bit, 1, "RollbackFeesForCredicare"),
                new SqlParameter("@PaymentRejectDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, true, 10, 0, "PaymentRejectDate", DataRowVersion.Current, ""),
                new SqlParameter("@PaymentReject", SqlDbType.Bit, 1, "PaymentReject"),

                new SqlParameter("@NorwegianRegisteredCompany", SqlDbType.Bit, 1, "NorwegianRegisteredCompany"),
                new SqlParameter("@BellarenCostCenter", SqlDbType.VarChar, 20, "BellarenCostCenter"),

                new SqlParameter("@SubunitNumber", SqlDbType.VarChar, 20, "SubunitNumber"),

                new SqlParameter("@AutogenHygien", SqlDbType.Bit, 1, "AutogenHygien"),
                new SqlParameter("@AutogenAmount", SqlDbType.Decimal, 9, "AutogenAmount"),
                new SqlParameter("@AutogenProductNo", SqlDbType.SmallInt, 2, "AutogenProductNo"),
                new SqlParameter("@SFM", SqlDbType.Bit, 1, "SFM"),

                new SqlParameter("@OrgNrHealthID", SqlDbType.VarChar, 20, "OrgNrHealthID")
            };

            // Setting both procedure names lets one SaveData call cover added and modified rows
            // together. No delete command is configured by this method.
            this.InsertString = "InsertBusiness";
            this.UpdateString = "UpdateBusiness";
            this.DeleteString = "";
            this.SourceTable = "Business";
            this.CmdType = CommandType.StoredProcedure;

            // The save runs only after every shared field is set, and the same DataSet instance is
            // returned.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        ///<summary>
        ///Sets whether the business is a Norwegian registered company.
        ///</summary>
        public void SaveNorwegianRegistration(int businessID, bool isNorwegianRegisteredCompany)
        {
            // A two-slot array holding fixed values rather than column bindings, because the
            // parameterless SaveData call has no DataSet rows to read from.
            this.updateParams = new SqlParameter[2];

            this.updateParams[0] = new SqlParameter("@ActorID", businessID);
            this.updateParams[1] = new SqlParameter("@NorwegianRegisteredCompany", isNorwegianRegisteredCompany);

            this.InsertString = "";
            // Only the NorwegianRegisteredCompany flag of the matching BusinessActor row changes.
            // An ActorID with no row updates nothing.
            this.UpdateString = "UPDATE BusinessActor Set NorwegianRegisteredCompany = @NorwegianRegisteredCompany WHERE ActorID = @ActorID";
            this.DeleteString = "";

            this.SourceTable = "BusinessActor";
            // Text because UpdateString is a complete SQL statement here, not a procedure name.
            this.CmdType = CommandType.Text;
            this.SaveData();
        }

        /// <summary>
        /// Stores a business's SFNo and returns true when SaveData returns anything other than
        /// zero.
        /// </summary>
        public bool UpdateSFNo(int businessID, string SFNo)
        {
            this.updateParams = new SqlParameter[2];

            this.updateParams[0] = new SqlParameter("@ActorID", businessID);

            // SFNo must not be null, since its Length is read first. An empty string is written as
            // SQL NULL rather than an empty value, so passing "" clears the column.
            if (SFNo.Length == 0)
            {
                this.updateParams[1] = new SqlParameter("@SFNo", DBNull.Value);
            }
            else
            {
                this.updateParams[1] = new SqlParameter("@SFNo", SFNo);
            }

            this.InsertString = "";
            // The statement touches only SFNo on the BusinessActor row whose ActorID matches.
            this.UpdateString = "UPDATE BusinessActor Set SFNo = @SFNo WHERE ActorID = @ActorID";
            this.DeleteString = "";

            this.SourceTable = "BusinessActor";
            this.CmdType = CommandType.Text;

            // Any non-zero result from SaveData counts as success, and zero gives false.
            if (SaveData() != 0)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Used when after a treatment plan has been signed or resigned to update corresponding text in journal record for plan.
        /// </summary>
        public void UpdateSignedText(int journalId, string addedSignedOrResignedText)
        {
            this.updateParams = new SqlParameter[2];

            this.updateParams[0] = new SqlParameter("@JournalId", journalId);
            // Both values are fixed parameters, so the parameterless SaveData can run without a
            // DataSet.
            this.updateParams[1] = new SqlParameter("@AddedText", addedSignedOrResignedText);

            this.InsertString = "";
            // ISNULL on both operands keeps a NULL Tekst or a NULL @AddedText from turning the
            // whole concatenation into NULL. For example, a NULL Tekst plus 'Signed' gives
            // 'Signed'. The casts to VARCHAR(MAX) make + a string append with no length cap. Each
            // call appends, so calling twice adds the text twice.
            this.UpdateString = "UPDATE Journal SET Tekst = (ISNULL(CAST(Tekst AS VARCHAR(MAX)), '') + ISNULL(CAST(@AddedText AS VARCHAR(MAX)), '')) WHERE ID = @JournalId ";
            this.DeleteString = "";

            this.SourceTable = "Journal";
            this.CmdType = CommandType.Text;
            this.SaveData();
        }

        /// <summary>
        /// Saves lnkSignatureDeviceBusiness link rows, which tie a signature device to a business
        /// on a given computer. Business_ID plus Computer_ID identify a row.
        /// </summary>
        public void UpdateSignatureDeviceBusiness(DataSet ds)
        {
            insertParams = new SqlParameter[]{
                new SqlParameter("@SignatureDevice_ID", SqlDbType.Int, 4,"SignatureDevice_ID"),
                new SqlParameter("@Business_ID", SqlDbType.Int, 4,"Business_ID"),
                new SqlParameter("@Computer_ID", SqlDbType.Int, 4,"Computer_ID")};
            // The update binds all three columns but uses Business_ID and Computer_ID only to find
            // the row.
            updateParams = new SqlParameter[]{
                new SqlParameter("@SignatureDevice_ID", SqlDbType.Int, 4,"SignatureDevice_ID"),
                new SqlParameter("@Business_ID", SqlDbType.Int, 4,"Business_ID"),
                new SqlParameter("@Computer_ID", SqlDbType.Int, 4,"Computer_ID")};
            // Deletion needs only the two key columns.
            deleteParams = new SqlParameter[]{
                new SqlParameter("@Business_ID", SqlDbType.Int, 4,"Business_ID"),
                new SqlParameter("@Computer_ID", SqlDbType.Int, 4,"Computer_ID")};
            InsertString = "INSERT INTO lnkSignatureDeviceBusiness (SignatureDevice_ID, Business_ID, Computer_ID) VALUES (@SignatureDevice_ID, @Business_ID, @Computer_ID) ";
            // An update can only swap the SignatureDevice_ID of an existing business and computer
            // pair. Moving a device to another pair means deleting one row and inserting another.
            UpdateString = "UPDATE lnkSignatureDeviceBusiness SET SignatureDevice_ID = @SignatureDevice_ID WHERE Business_ID = @Business_ID AND Computer_ID = @Computer_ID";
            DeleteString = "DELETE FROM lnkSignatureDeviceBusiness WHERE Business_ID = @Business_ID AND Computer_ID = @Computer_ID";
            SourceTable = "lnkSignatureDeviceBusiness";
            CmdType = CommandType.Text;
            // ds must carry the SignatureDevice_ID, Business_ID and Computer_ID columns the
            // parameters bind to.
            SaveData(ds, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
        }

        /// <summary>
        /// Saves Signature rows for journal entries. Inserts leave SignatureID out of the column
        /// list, and updates find the row by SignatureID and rewrite every other column.
        /// </summary>
        public void UpdateSignatureJournal(DataSet ds)
        {
            insertParams = new SqlParameter[]{
                new SqlParameter("@Journal_ID", SqlDbType.Int, 4,"Journal_ID"),
                new SqlParameter("@User_ID", SqlDbType.Int, 4,"User_ID"),
                new SqlParameter("@NoX", SqlDbType.Int, 4,"NoX"),
                new SqlParameter("@SignatureDate", SqlDbType.DateTime, 8, "SignatureDate"),
                new SqlParameter("@SignatureData", SqlDbType.VarBinary, 0,"SignatureData")};
            // The update list adds @SignatureID, which only the WHERE clause uses.
            updateParams = new SqlParameter[]{
                new SqlParameter("@SignatureID", SqlDbType.Int, 4,"SignatureID"),
                new SqlParameter("@Journal_ID", SqlDbType.Int, 4,"Journal_ID"),
                new SqlParameter("@User_ID", SqlDbType.Int, 4,"User_ID"),
                new SqlParameter("@NoX", SqlDbType.Int, 4,"NoX"),
                new SqlParameter("@SignatureDate", SqlDbType.DateTime, 8, "SignatureDate"),
                new SqlParameter("@SignatureData", SqlDbType.VarBinary, 0,"SignatureData")};
            // deleteParams is nulled and DeleteString blanked, so delete settings left by an
            // earlier call on this instance are not carried into this save.
            deleteParams = null;
            InsertString = "INSERT INTO Signature (Journal_ID, User_ID, NoX, SignatureDate, SignatureData) VALUES (@Journal_ID, @User_ID, @NoX, @SignatureDate, @SignatureData) ";
            // SignatureData is bound as VarBinary with size 0, so the byte length comes from each
            // row's value.
            UpdateString = "UPDATE Signature SET Journal_ID = @Journal_ID, User_ID = @User_ID, NoX = @NoX, SignatureDate = @SignatureDate, SignatureData = @SignatureData WHERE SignatureID = @SignatureID ";
            DeleteString = "";
            SourceTable = "Signature";
            CmdType = CommandType.Text;
            SaveData(ds, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
        }

        public bool InsertOPECAccounts(int businessLicenseID)
        {
            return false;
        }

        /// <summary>
        /// Saves EmailSetting rows for businesses and then marks them as unchanged. The update list
        /// has one parameter fewer than the insert list because updates find the row by Business_ID
        /// and never change the GUID.
        /// </summary>
        public virtual DataSet SaveBusinessEmailSettings(DataSet dataSet)
        {
            this.insertParams = new SqlParameter[14];
            this.updateParams = new SqlParameter[13];

            // The GUID is supplied by the row itself, as a UniqueIdentifier bound to the
            // EmailSettingGUID column.
            this.insertParams[0] = new SqlParameter("@EmailSettingGUID", SqlDbType.UniqueIdentifier, 0, "EmailSettingGUID");
            this.insertParams[1] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            this.insertParams[2] = new SqlParameter("@SenderName", SqlDbType.VarChar, 50, "SenderName");
            this.insertParams[3] = new SqlParameter("@SMTPServer", SqlDbType.VarChar, 50, "SMTPServer");
            this.insertParams[4] = new SqlParameter("@UseVerification", SqlDbType.Bit, 1, "UseVerification");
            this.insertParams[5] = new SqlParameter("@SMTPUsername", SqlDbType.VarChar, 50, "SMTPUsername");
            // SMTPPassword is bound as VarBinary with size 0, so its length comes from the byte
            // array in each row.
            this.insertParams[6] = new SqlParameter("@SMTPPassword", SqlDbType.VarBinary, 0, "SMTPPassword");
            this.insertParams[7] = new SqlParameter("@SenderEmail", SqlDbType.VarChar, 50, "SenderEmail");
            this.insertParams[8] = new SqlParameter("@SMTPPort", SqlDbType.Int, 5, "SMTPPort");
            this.insertParams[9] = new SqlParameter("@BCC", SqlDbType.VarChar, 255, "BCC");
            this.insertParams[10] = new SqlParameter("@CC", SqlDbType.VarChar, 255, "CC");
            this.insertParams[11] = new SqlParameter("@RequireSSL", SqlDbType.Bit, 1, "RequireSSL");
            this.insertParams[12] = new SqlParameter("@ProxyServer", SqlDbType.VarChar, 50, "ProxyServer");
            this.insertParams[13] = new SqlParameter("@ProxyPort", SqlDbType.Int, 5, "ProxyPort");

            this.updateParams[0] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            this.updateParams[1] = new SqlParameter("@SenderName", SqlDbType.VarChar, 50, "SenderName");
            this.updateParams[2] = new SqlParameter("@SMTPServer", SqlDbType.VarChar, 50, "SMTPServer");
            this.updateParams[3] = new SqlParameter("@UseVerification", SqlDbType.Bit, 1, "UseVerification");
            this.updateParams[4] = new SqlParameter("@SMTPUsername", SqlDbType.VarChar, 50, "SMTPUsername");
            this.updateParams[5] = new SqlParameter("@SMTPPassword", SqlDbType.VarBinary, 0, "SMTPPassword");
            this.updateParams[6] = new SqlParameter("@SenderEmail", SqlDbType.VarChar, 50, "SenderEmail");
            this.updateParams[7] = new SqlParameter("@SMTPPort", SqlDbType.Int, 5, "SMTPPort");
            this.updateParams[8] = new SqlParameter("@BCC", SqlDbType.VarChar, 255, "BCC");
            this.updateParams[9] = new SqlParameter("@CC", SqlDbType.VarChar, 255, "CC");
            this.updateParams[10] = new SqlParameter("@RequireSSL", SqlDbType.Bit, 1, "RequireSSL");
            this.updateParams[11] = new SqlParameter("@ProxyServer", SqlDbType.VarChar, 50, "ProxyServer");
            this.updateParams[12] = new SqlParameter("@ProxyPort", SqlDbType.Int, 5, "ProxyPort");

            this.InsertString = "INSERT INTO EmailSetting (EmailSettingGUID, Business_ID, SenderName, SenderEmail, SMTPServer, SMTPPort, UseVerification, SMTPUserName, SMTPPassword, BCC, CC, RequireSSL, ProxyServer, ProxyPort) VALUES (@EmailSettingGUID, @Business_ID, @SenderName, @SenderEmail, @SMTPServer, @SMTPPort, @UseVerification, @SMTPUserName, @SMTPPassword, @BCC, @CC, @RequireSSL, @ProxyServer, @ProxyPort) ";
            // The WHERE clause matches on Business_ID, so an update rewrites every EmailSetting
            // row of that business. Assigning Business_ID to itself leaves it as it was.
            this.UpdateString = "UPDATE EmailSetting SET Business_ID = @Business_ID, Sendername = @Sendername, SenderEmail = @SenderEmail, SMTPServer = @SMTPServer, SMTPPort = @SMTPPort, UseVerification = @UseVerification, SMTPUsername = @SMTPUsername, SMTPPassword = @SMTPPassword, BCC = @BCC, CC = @CC, RequireSSL = @RequireSSL, ProxyServer = @ProxyServer, ProxyPort = @ProxyPort WHERE Business_ID = @Business_ID ";
            this.DeleteString = "";

            // Text mode, since both strings are full SQL statements.
            this.CmdType = CommandType.Text;

            this.SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            // AcceptChanges marks the EmailSetting rows as unchanged, so a later save on the same
            // DataSet does not send them again. The DataSet must contain a table with exactly that
            // name, or the indexer returns null and this line throws.
            dataSet.Tables["EmailSetting"].AcceptChanges();

            return dataSet;
        }

        /// <summary>
        /// Writes Password3 for BusinessActor rows, using the BusinessID column of each row as the
        /// key. Returns true when SaveData returns more than zero.
        /// </summary>
        public virtual bool UpdateBusinessPW3ToSourceByID(DataSet updatedDataSet)
        {
            this.updateParams = new SqlParameter[]{
                new SqlParameter("@BusinessID", SqlDbType.Int, 4, "BusinessID"),
            new SqlParameter("@Password3", SqlDbType.VarBinary, 0, "Password3"),
                };

            this.InsertString = "";
            // Only Password3 changes. The key column in SQL is BusinessActorID, fed from the row's
            // BusinessID column.
            this.UpdateString = "Update BusinessActor set [Password3] = @Password3 WHERE BusinessActorID = @BusinessID";
            this.DeleteString = "";

            // The table to save depends on which tables the DataSet holds. With an Employee table
            // present, the Business table is used; otherwise a table named Table, the default name
            // a DataAdapter fill gives, is used. If neither exists, SourceTable keeps whatever an
            // earlier call on this instance set.
            if (updatedDataSet.Tables.Contains("Employee"))
                SourceTable = "Business";
            else if (updatedDataSet.Tables.Contains("Table"))
                SourceTable = "Table";
            this.CmdType = CommandType.Text;
            // A result of zero or less returns false.
            if (this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None) > 0)
                return true;
            return false;
        }

        /// <summary>
        /// Same flow as the Password3 method, applied to the Password4 column.
        /// </summary>
        public virtual bool UpdateBusinessPW4ToSourceByID(DataSet updatedDataSet)
        {
            this.updateParams = new SqlParameter[]{
                new SqlParameter("@BusinessID", SqlDbType.Int, 4, "BusinessID"),
            new SqlParameter("@Password4", SqlDbType.VarBinary, 0, "Password4"),
                };

            this.InsertString = "";
            // The statement and parameters differ from the Password3 method only in the column
            // written.
            this.UpdateString = "Update BusinessActor set [Password4] = @Password4 WHERE BusinessActorID = @BusinessID";
            this.DeleteString = "";

            if (updatedDataSet.Tables.Contains("Employee"))
                SourceTable = "Business";
            else if (updatedDataSet.Tables.Contains("Table"))
                SourceTable = "Table";
            this.CmdType = CommandType.Text;
            if (this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None) > 0)
                return true;
            return false;
        }

        /// <summary>
        /// Stores an image for an actor in ImageActor, one row per ActorID and ImageType pair.
        /// Insert and update get identical fixed values, and which text runs is decided by the
        /// parameterless SaveData.
        /// </summary>
        public bool UpdateBusinessLogoType(int actorID, int type, byte[] buffer)
        {
            this.insertParams = new SqlParameter[3];
            this.insertParams[0] = new SqlParameter("@actorID", actorID);
            this.insertParams[1] = new SqlParameter("@type", type);
            this.insertParams[2] = new SqlParameter("@buffer", buffer);

            // A second, separate array is built for updates. The insert array's parameter objects
            // are not reused for it.
            this.updateParams = new SqlParameter[3];
            this.updateParams[0] = new SqlParameter("@actorID", actorID);
            this.updateParams[1] = new SqlParameter("@type", type);
            this.updateParams[2] = new SqlParameter("@buffer", buffer);

            this.InsertString = "INSERT INTO ImageActor (ActorID, ImageType, ActorImage) VALUES(@actorID, @type, @buffer)";
            // The update replaces only ActorImage. ActorID and type together form the key, so a
            // different type for the same actor is a separate row.
            this.UpdateString = "UPDATE ImageActor Set ActorImage = @buffer WHERE ActorID = @actorID AND ImageType = @type";
            this.DeleteString = "";
            this.SourceTable = "ImageActor";
            this.CmdType = CommandType.Text;
            // A non-zero result from SaveData means success.
            if (this.SaveData() != 0)
                return true;
            return false;
        }
        /// <summary>
        /// Sets the TVRNo of one BusinessActor row. Both integers are formatted into the statement
        /// text, so no parameter array is built here.
        /// </summary>
        public void UpdateNextTVRNo(int actorID, int tvrNo)
        {
            this.InsertString = "";
            // For example, tvrNo 15 and actorID 42 give "Update BusinessActor set TVRNo = 15 WHERE
            // ActorID = 42".
            this.UpdateString = "Update BusinessActor set TVRNo = " + tvrNo + " WHERE ActorID = " + actorID;
            this.DeleteString = "";
            this.SourceTable = "BusinessActor";
            this.CmdType = CommandType.Text;
            this.SaveData();
        }

        /// <summary>
        /// Resets one actor's EconomySettingActor row to a fixed set of fee and day values. Returns
        /// true only if at least one row is reported as changed, so an actor without such a row
        /// gives false.
        /// </summary>
        public bool SetEconomySettingActorToDefaultValue(int actorID)
        {
            // The statement is built line by line. The leading comma on each line after the first
            // separates the SET assignments, and the newlines only keep the text readable.
            string s = "";
            s = s + "UPDATE [EconomySettingActor]\n";
            s = s + "SET \n";
            s = s + " [ReminderFee]=25 \n";
            s = s + ", [DaysToDue]=10 \n";
            s = s + ", [DaysDueToReminder1]=7 \n";
            s = s + ", [DaysDueToReminder2]=7 \n";
            s = s + ", [DaysToDeptRecovery]=7 \n";
            s = s + ", [MinInterestFee]=20 \n";
            s = s + ", [DaysBeforeInterest]=20 \n";
            s = s + ", [DeptRecoveryFee]=25 \n";
            s = s + ", [InvoiceFee]= 25 \n";
            s = s + ", [PatDealsWithDentInc]= 0 \n";
            s = s + ", [PatDoNotDealWithHygInc]= 0 \n";
            s = s + ", [InterestRate]=15 \n";
            s = s + ", [DaysReminder]=10  \n";
            s = s + ", [ReminderFee2]=25  \n";
            s = s + ", [MinLoss]=0.99  \n";
            s = s + ", [AdmFee]=25  \n";
            s = s + ", [AbsenteeFee]= 0  \n";
            s = s + ", [UseAdminFee]=25  \n";
            s = s + ", [StandardAdminFee]= 0  \n";
            // The actor ID is appended directly: 42 produces "WHERE ACTORID = 42".
            s = s + "WHERE ACTORID = " + actorID;
            // The text goes straight to ExecuteNonQuery, together with 30, without touching the
            // shared parameter arrays or command strings.
            if (ExecuteNonQuery(s,30) > 0)
                return true;

            return false;
        }

        /// <summary>
        /// Fills in defaults only for EconomySettingActor rows whose InvoiceFee is NULL, leaving
        /// rows that already hold an invoice fee untouched. Unlike the single-actor version, it
        /// leaves the two patient-deals flags out of the main UPDATE and handles them in separate
        /// guarded statements.
        /// </summary>
        public bool SetEconomySettingActorToDefaultValueForAll()
        {
            string s = "";
            s = s + "UPDATE [EconomySettingActor] \n";
            s = s + "SET    [ReminderFee] = 25, \n";
            s = s + "       [DaysToDue] = 10, \n";
            s = s + "       [DaysDueToReminder1] = 7, \n";
            s = s + "       [DaysDueToReminder2] = 7, \n";
            s = s + "       [DaysToDeptRecovery] = 7, \n";
            s = s + "       [MinInterestFee] = 20, \n";
            s = s + "       [DaysBeforeInterest] = 20, \n";
            s = s + "       [DeptRecoveryFee] = 25, \n";
            s = s + "       [InvoiceFee] = 25, \n";
            s = s + "       [InterestRate] = 15, \n";
            s = s + "       [DaysReminder] = 10, \n";
            s = s + "       [ReminderFee2] = 25, \n";
            s = s + "       [MinLoss] = 0.99, \n";
            s = s + "       [AdmFee] = 25, \n";
            s = s + "       [AbsenteeFee] = 0, \n";
            s = s + "       [UseAdminFee] = 25, \n";
            s = s + "       [StandardAdminFee] = 0 \n";
            // The filter applies to all actors at once, with no ActorID condition.
            s = s + "WHERE  InvoiceFee IS NULL";
            s = s + " \n";
            // Each flag column is updated only when information_schema shows that the column
            // exists. Wrapping the UPDATE in EXEC defers name resolution to run time, so the batch
            // still compiles on a database where the column is missing.
            s = s + "IF EXISTS (SELECT * \n";
            s = s + "               FROM   information_schema.COLUMNS \n";
            s = s + "               WHERE  TABLE_NAME = 'EconomySettingActor' \n";
            s = s + "                      AND COLUMN_NAME = 'PatDealsWithDentInc') \n";
            s = s + "  BEGIN \n";
            s = s + "      EXEC ('UPDATE EconomySettingActor SET PatDealsWithDentInc = 0 WHERE InvoiceFee IS NULL')\n";
            s = s + "  END";
            s = s + " \n";
            s = s + "IF EXISTS (SELECT * \n";
            s = s + "               FROM   information_schema.COLUMNS \n";
            s = s + "               WHERE  TABLE_NAME = 'EconomySettingActor' \n";
            s = s + "                      AND COLUMN_NAME = 'PatDoNotDealWithHygInc') \n";
            s = s + "  BEGIN \n";
            s = s + "      EXEC ('UPDATE EconomySettingActor SET PatDoNotDealWithHygInc = 0 WHERE InvoiceFee IS NULL')\n";
            s = s + "  END ";
            // Returns true when ExecuteNonQuery reports more than zero for the whole batch.
            if (ExecuteNonQuery(s, 30) > 0)
                return true;

            return false;
        }

        /// <summary>
        /// Deletes Certificate rows by CertificateGUID, read from each row handed to the delete
        /// command.
        /// </summary>
        public virtual DataSet DeleteCertificate(DataSet updatedDataSet)
        {
            this.deleteParams = new SqlParameter[]{
                new SqlParameter("@CertificateGUID", SqlDbType.UniqueIdentifier, 0, "CertificateGUID")
                };

            this.InsertString = "";
            this.UpdateString = "";
            // No other column is checked, so the GUID alone decides which row goes.
            this.DeleteString = "DELETE Certificate WHERE CertificateGUID = @CertificateGUID";
            this.SourceTable = "Certificate";
            this.CmdType = CommandType.Text;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Inserts or updates Certificate rows and stamps each one with the creation date of the
        /// login's database, read from sysdatabases.
        /// </summary>
        public virtual DataSet UpdateCertificate(DataSet updatedDataSet)
        {
            // dbName is placed directly before dbo.sysdatabases, so it must end with a dot. For
            // instance, a prefix of "master." yields master.dbo.sysdatabases.
            string dbName = GetMasterDB();

            // @DatabaseName is a fixed value, not a column binding. A null LoginInfo.DatabaseName
            // becomes DBNull, and the name = NULL comparison then matches no sysdatabases row, so
            // the stored date is NULL.
            this.insertParams = new SqlParameter[]{
                new SqlParameter("@CertificateGUID", SqlDbType.UniqueIdentifier, 0, "CertificateGUID"),
                new SqlParameter("@BusinessActor_ID", SqlDbType.Int, 4, "BusinessActor_ID"),
                new SqlParameter("@CertificateType", SqlDbType.SmallInt, 2, "CertificateType"),
                new SqlParameter("@Certificate", SqlDbType.VarBinary, 0, "Certificate"),
                new SqlParameter("@PasswordKey", SqlDbType.VarBinary, 0, "PasswordKey"),
                new SqlParameter("@DatabaseName", (object)LoginInfo.DatabaseName ?? DBNull.Value)
                };

            this.updateParams = new SqlParameter[]{
                new SqlParameter("@CertificateGUID", SqlDbType.UniqueIdentifier, 0, "CertificateGUID"),
                new SqlParameter("@BusinessActor_ID", SqlDbType.Int, 4, "BusinessActor_ID"),
                new SqlParameter("@CertificateType", SqlDbType.SmallInt, 2, "CertificateType"),
                new SqlParameter("@Certificate", SqlDbType.VarBinary, 0, "Certificate"),
                new SqlParameter("@PasswordKey", SqlDbType.VarBinary, 0, "PasswordKey"),
                new SqlParameter("@DatabaseName", (object)LoginInfo.DatabaseName ?? DBNull.Value)
                };

           // The insert batch first looks up the creation date into @DATE and then uses it in the
           // INSERT. TOP 1 keeps the lookup to a single value.
           InsertString = "DECLARE @DATE DateTime SET @DATE = (Select top 1 crdate FROM " + dbName + "dbo.sysdatabases sdb  WHERE  sdb.name = @DatabaseName)";
           InsertString += "INSERT INTO Certificate (CertificateGUID, BusinessActor_ID, CertificateType, Certificate, PasswordKey,DatabaseCreationDate) VALUES (@CertificateGUID, @BusinessActor_ID, @CertificateType, @Certificate, @PasswordKey ,@DATE)";
           // The update repeats the lookup inline as a subquery and rewrites every column except
           // CertificateGUID, which it matches on.
           UpdateString = "UPDATE Certificate SET BusinessActor_ID = @BusinessActor_ID, CertificateType = @CertificateType, Certificate = @Certificate, PasswordKey = @PasswordKey, DatabaseCreationDate = (Select top 1 crdate FROM " + dbName + "dbo.sysdatabases sdb  WHERE  sdb.name = @DatabaseName) WHERE CertificateGUID = @CertificateGUID";
            this.DeleteString = "";
            this.SourceTable = "Certificate";
            this.CmdType = CommandType.Text;

            // The DataSet is saved with the same UpdateRowSource settings as the other saves and
            // returned as the same instance.
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Imports businesses by inserting one MainActor row and one BusinessActor row for each new
        /// row of the dataset's Business table, then marks that table as unchanged.
        /// </summary>
        public virtual DataSet SaveBusinessImport(DataSet dataSet)
        {
            // Thirteen slots: twelve for the MainActor columns plus @BusinessLicenseID, which only
            // the second INSERT uses.
            this.insertParams = new SqlParameter[13];

            this.insertParams[0] = new SqlParameter("@ActorType", SqlDbType.Int, 0, "ActorType");
            this.insertParams[1] = new SqlParameter("@RegDate", SqlDbType.DateTime, 8, "RegDate");
            this.insertParams[2] = new SqlParameter("@RevDate", SqlDbType.DateTime, 8, "RevDate");
            this.insertParams[3] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            this.insertParams[4] = new SqlParameter("@CreationType", SqlDbType.TinyInt, 4, "CreationType");
            this.insertParams[5] = new SqlParameter("@HaveNBActor", SqlDbType.Bit, 1, "HaveNBActor");
            this.insertParams[6] = new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo");
            this.insertParams[7] = new SqlParameter("@CompanyName", SqlDbType.VarChar, 50, "CompanyName");
            this.insertParams[8] = new SqlParameter("@FirstName", SqlDbType.VarChar, 50, "FirstName");
            this.insertParams[9] = new SqlParameter("@LastName", SqlDbType.VarChar, 50, "LastName");
            this.insertParams[9] = new SqlParameter("@LastName", SqlDbType.VarChar, 50, "LastName");
            this.insertParams[10] = new SqlParameter("@Initials", SqlDbType.VarChar, 5, "Initials");
            this.insertParams[11] = new SqlParameter("@Sex", SqlDbType.TinyInt, 4, "Sex");
            this.insertParams[12] = new SqlParameter("@BusinessLicenseID", SqlDbType.Int, 4, "BusinessLicenseID");


            this.InsertString = "INSERT INTO MainActor (ActorType,RegDate,RevDate,Active,CreationType,HaveNBActor,OrgNo,CompanyName,FirstName,LastName,Initials,Sex) VALUES (@ActorType,@Regdate,@RevDate,@Active,@CreationType,@HaveNBActor,@OrgNo,@CompanyName,@FirstName,@LastName,@Initials,@Sex) ";
            // @@Identity returns the last identity value generated in the session, so
            // BusinessActor gets the ActorID of the MainActor row inserted just before it in the
            // same batch. The license starts inactive, with ActiveLicense 0.
            this.InsertString += "INSERT INTO BusinessActor(ActorID,BusinessLicenseID,ActiveLicense) VALUES(@@Identity,@BusinessLicenseID,0) ";
            this.DeleteString = "";
            this.UpdateString = "";
            this.CmdType = CommandType.Text;

            this.SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            // AcceptChanges on Business stops the imported rows from being inserted again by a
            // later save. The table must be named Business, or this line throws.
            dataSet.Tables["Business"].AcceptChanges();

            return dataSet;
        }

        /// <summary>
        /// Links every employee in the Employee table to every business in the Business table,
        /// using column 0 of each row as its ID. With 2 employees and 3 businesses, 6 statements
        /// run.
        /// </summary>
        public virtual void ConnectStudentTeacherToBusiness(DataSet dataSet)
        {
            foreach (DataRow emplRow in dataSet.Tables["Employee"].Rows)
            {
                foreach (DataRow busRow in dataSet.Tables["Business"].Rows)
                {
                    // The INSERT … SELECT … WHERE NOT EXISTS form adds the link only when the pair
                    // is missing, so rerunning with the same data adds no duplicates.
                    string strSQLc = "INSERT INTO lnkEmployeeBusiness (Employee_ID, Business_ID) " +
                                     "SELECT " + emplRow[0]?.ToString() + ", " + busRow[0]?.ToString() + " " +
                                     "WHERE NOT EXISTS (SELECT Employee_ID FROM lnkEmployeeBusiness " +
                                     "WHERE Employee_ID=" + emplRow[0]?.ToString() + " AND Business_ID = " + busRow[0]?.ToString() + ")";
                    // The return value is ignored, so a pair that already exists is passed over
                    // without any signal.
                    ExecuteNonQuery(strSQLc, 30);
                }
            }
        }

        /// <summary>
        /// Gets the database prefix from a new BusinessFetcher on each call. UpdateCertificate
        /// concatenates this prefix into its SQL.
        /// </summary>
        private string GetMasterDB()
        {
           BusinessFetcher bf = new BusinessFetcher();

           string dbName = bf.GetMasterDB();

           return dbName;
        }
        #endregion
    }
}
