/*
 * Applies a numbered series of database schema and data changes, one public UpdateNNNN method per
 * change, each tagged with an OpusDB attribute carrying its number and an OpusAppVer value. Most
 * bodies go through DM to rebuild views and stored procedures, add tables, columns, keys and
 * indexes, or refresh predefined rows. A few go through MSSQLDM to run raw SQL. Table, column, key
 * and index steps are usually guarded by ObjectExist so a repeated run skips objects already
 * present, while views and procedures are recreated without a check. The methods do not appear in
 * numeric order, so the attribute number, not file position, identifies each change.
 */
using System;
using System.Linq;
using System.Text;
using System.Data;

using OPUS.BusinessLogic;
using OPUS.Main;


namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {




        [OpusDB(1795, OpusAppVer.Opus70, 1795)]
        public void Update1795()
        {
            // Rebuilds three views first and then the customer and employee select, insert and
            // update procedures; CreateView and CreateSP are called with no existence check.
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.CreateView("Customer");
            DM.CreateSP("SelectCustomer");
            DM.CreateSP("UpdateCustomer");
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }

        [OpusDB(1796, OpusAppVer.Opus70, 1796)]
        public void Update1796()
        {
            DM.CreateSP("SelectEmployeeList");
        }

        [OpusDB(1797, OpusAppVer.Opus70, 1797)]
        public void Update1797()
        {
            DM.CreateSP("UpdatePatient");
        }

        [OpusDB(1798, OpusAppVer.Opus70, 1798)]
        public void Update1798()
        {
            // For table checks the name is passed twice, as both the owning table and the object
            // sought; the table is created only when that check fails.
            if (!DM.ObjectExist(ObjectType.Table, "MessageCentral", "MessageCentral"))
                DM.CreateTable("MessageCentral");
        }


        #region opus70.17.4.elpatch


        #endregion opus70.17.4.elpatch


        [OpusDB(1802, OpusAppVer.Opus70, 1802)]
        public void Update1802()
        {
            // Recreates the same employee procedures already built by Update1795 and Update1796.
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }

        [OpusDB(1803, OpusAppVer.Opus70, 1803)]
        public void Update1803()
        {
            DM.CreateSP("SelectPeriodontalDeepestPocketByPatientID");
        }

        [OpusDB(1804, OpusAppVer.Opus70, 1804)]
        public void Update1804()
        {
            // SelectEmployeeByID and SelectEmployeeList are rebuilt a third time here, together
            // with the office, planner, booking, today-list and ghost-booking procedures.
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("SelectEmployeeToActivate");
            DM.CreateSP("SelectOfficeDynamic");
            DM.CreateSP("SelectOfficeDynamicByID");
            DM.CreateSP("SelectPlannerDynamic");
            DM.CreateSP("SelectBookingDynamicByID");
            DM.CreateSP("SelectBookingDynamic");
            DM.CreateSP("SelectTodayList");
            DM.CreateSP("SelectGhostBookingDynamic");
            DM.CreateSP("SelectGhostBookingByID");
        }

        [OpusDB(1805, OpusAppVer.Opus62, 1805)]
        public void Update1805()
        {
            // The nested checks add ProxyAddress only when the RegExternalService table exists and
            // lacks the column; on a database without that table nothing is added.
            if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService"))
                if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "ProxyAddress"))
                    DM.CreateField("RegExternalService", "ProxyAddress");
            int iReturnValue = 0;
            string sMsg = "";
            // Runs unconditionally and matches one ExternalService row by a fixed GUID string; if
            // no row has that GUID the statement changes nothing.
            this.MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DisplayFields = 3079 WHERE ExternalServiceGUID = 'FE890F3B-6DF4-4CB7-8A69-144A23ADBF6C'", ref iReturnValue, ref sMsg);
        }

        [OpusDB(1806, OpusAppVer.Opus71, 1806)]
        public void Update1806()
        {
        }

        [OpusDB(1807, OpusAppVer.Opus70, 1807)]
        public void Update1807()
        {
        }

        [OpusDB(1808, OpusAppVer.Opus71, 1808)]
        public void Update1808()
        {
        }

        [OpusDB(1809, OpusAppVer.Opus71, 1809)]
        public void Update1809()
        {
        }

        [OpusDB(1810, OpusAppVer.Opus71, 1810)]
        public void Update1810()
        {
            //GuardianPersonalNo
            //GuardianAddress
            //GuardianCity
            //GuardianPostalCode

            if (this.DM.ObjectExist(ObjectType.Table, "Announcement", "Announcement"))
            {
                // Each guardian column is checked and added on its own, so a database that already
                // has some of them gains only the missing ones; the whole block is skipped when
                // Announcement is absent.
                if (!this.DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianPersonalNo"))
                    this.DM.CreateField("Announcement", "GuardianPersonalNo");
                if (!this.DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianAddress"))
                    this.DM.CreateField("Announcement", "GuardianAddress");
                if (!this.DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianCity"))
                    this.DM.CreateField("Announcement", "GuardianCity");
                if (!this.DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianPostalCode"))
                    this.DM.CreateField("Announcement", "GuardianPostalCode");
            }
        }

        [OpusDB(1811, OpusAppVer.Opus70, 1811)]
        public void Update1811()
        {
            // Repeats the table guard from Update1798, so the column additions below still have a
            // table to go into on a database where that update made no change.
            if (!this.DM.ObjectExist(ObjectType.Table, "MessageCentral", "MessageCentral"))
                this.DM.CreateTable("MessageCentral");
            if (!this.DM.ObjectExist(ObjectType.Column, "MessageCentral", "MessageBase64"))
                this.DM.CreateField("MessageCentral", "Messagebase64");
            if (!this.DM.ObjectExist(ObjectType.Column, "MessageCentral", "Receivername"))
                this.DM.CreateField("MessageCentral", "Receivername");
            if (!this.DM.ObjectExist(ObjectType.Column, "MessageCentral", "Sendername"))
                this.DM.CreateField("MessageCentral", "Sendername");
            if (!this.DM.ObjectExist(ObjectType.Column, "MessageCentral", "ReceiverTopOrganization"))
                this.DM.CreateField("MessageCentral", "ReceiverTopOrganization");
            if (!this.DM.ObjectExist(ObjectType.Column, "MessageCentral", "SenderTopOrganization"))
                this.DM.CreateField("MessageCentral", "SenderTopOrganization");
        }

        [OpusDB(1812, OpusAppVer.Opus71, 1812)]
        public void Update1812()
        {
            // Unlike the Announcement and RegExternalService updates, this does not first check
            // that the Recall table exists.
            if (!this.DM.ObjectExist(ObjectType.Column, "Recall", "RecallTag"))
                this.DM.CreateField("Recall", "RecallTag");
        }

        [OpusDB(1813, OpusAppVer.Opus70, 1813)]
        public void Update1813()
        {
            try
            {
                string sMsg = "";
                int iReturnValue = 0;
                // Loads the GUID and XML content of every communication template in one query;
                // each row is then rewritten and saved separately.
                DataSet dsTemplates = this.MSSQLDM.ExecuteSQLAdapter("SELECT CommunicationTemplateGUID, TemplateContentXML FROM CommunicationTemplate ", ref iReturnValue, ref sMsg);
                // If the adapter returns no tables, the update makes no changes.
                if (dsTemplates.Tables.Count > 0)
                {
                    foreach (DataRow drTemplate in dsTemplates.Tables[0].Rows)
                    {
                        // The key is parsed into a Guid and later written back through
                        // Guid.ToString, so the WHERE clause uses the standard hyphenated form; a
                        // value that is not a valid GUID makes Guid.Parse throw.
                        Guid templateGuid = Guid.Parse(drTemplate["CommunicationTemplateGUID"].ToString());
                        // Rows whose content is NULL are skipped and left untouched.
                        if (drTemplate["TemplateContentXML"] != DBNull.Value)
                        {
                            string sContent = drTemplate["TemplateContentXML"].ToString();
                            // Replaces each backslash-apostrophe-plus-two-hex-digit escape with
                            // the character written beside it; String.Replace is ordinal and
                            // case-sensitive, so an escape with upper-case hex digits is not
                            // matched.
                            sContent = sContent.Replace("\\'c5", "Å");
                            sContent = sContent.Replace("\\'c4", "Ä");
                            sContent = sContent.Replace("\\'d6", "Ö");
                            sContent = sContent.Replace("\\'e5", "å");
                            sContent = sContent.Replace("\\'e4", "ä");
                            sContent = sContent.Replace("\\'f6", "ö");
                            sContent = sContent.Replace("\\'f8", "ø");
                            sContent = sContent.Replace("\\'e6", "æ");
                            sContent = sContent.Replace("\\'d8", "Ø");
                            sContent = sContent.Replace("\\'c6", "Æ");
                            sContent = sContent.Replace("\\'b7", "-");
                            // Replaces each tag text taken from the localized resources with a
                            // fixed bracketed tag name; the replacements run in the order written,
                            // so a tag text that contains another one is affected by whichever
                            // runs first.
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagDate, "[GENERAL_DATE]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagPage, "[GENERAL_PAGE]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagPatientDisplayedName, "[PATIENT_DISPLAYED_NAME]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagPatientFirstName, "[PATIENT_FIRSTNAME]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagPatientLastName, "[PATIENT_LASTNAME]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagPatientAddress1, "[PATIENT_ADDRESS1]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagPatientAddress2, "[PATIENT_ADDRESS2]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagPatientPostalCode, "[PATIENT_POSTAL_CODE]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagPatientCity, "[PATIENT_CITY]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagReceiverDisplayedName, "[OTHER_RECIPIENT_DISPLAYED_NAME]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagReceiverTitle, "[OTHER_RECIPIENT_TITLE]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagReceiverFirstName, "[OTHER_RECIPIENT_FIRSTNAME]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagReceiverLastName, "[OTHER_RECIPIENT_LASTNAME]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagReceiverAddress1, "[OTHER_RECIPIENT_ADDRESS1]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagReceiverAddress2, "[OTHER_RECIPIENT_ADDRESS2]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagReceiverPostalCode, "[OTHER_RECIPIENT_POSTAL_CODE]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagReceiverCity, "[OTHER_RECIPIENT_CITY]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagCompanyName, "[BUSINESS_NAME]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagCompanyAddress1, "[BUSINESS_ADDRESS1]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagCompanyAddress2, "[BUSINESS_ADDRESS2]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagCompanyPostalCode, "[BUSINESS_POSTAL_CODE]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagCompanyCity, "[BUSINESS_CITY]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagCompanyOrgNo, "[BUSINESS_ORGNO]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagCompanyProvider, "[BUSINESS_EMPLOYEE]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagGuardianEconomyDisplayedName, "[GUARDIAN_INVOICE_DISPLAYED_NAME]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagGuardianEconomyFirstName, "[GUARDIAN_INVOICE_FIRSTNAME]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagGuardianEconomyLastName, "[GUARDIAN_INVOICE_LASTNAME]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagGuardianEconomyAddress1, "[GUARDIAN_INVOICE_ADDRESS1]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagGuardianEconomyAddress2, "[GUARDIAN_INVOICE_ADDRESS2]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagGuardianEconomyCity, "[GUARDIAN_INVOICE_CITY]");
                            sContent = sContent.Replace(Properties.Resources.ResText_CommunicationTagGuardianEconomyPostalCode, "[GUARDIAN_INVOICE_POSTAL_CODE]");
                            // Doubles apostrophes so the content can sit inside the quoted SQL
                            // literal below; it must run after the escape replacements, because
                            // those patterns contain an apostrophe, and doubling first would turn
                            // \'c5 into \''c5, which no longer matches.
                            sContent = sContent.Replace("'", "''");
                            // Writes the rewritten content back to the row with the same GUID,
                            // with the content and GUID concatenated into the statement text.
                            this.MSSQLDM.ExecuteSQL("UPDATE CommunicationTemplate SET TemplateContentXML = '" + sContent + "' WHERE CommunicationTemplateGUID = '" + templateGuid.ToString() + "'");
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception, including a parse failure on a single row, is rethrown to the
                // caller, so one bad row ends the whole update.
                throw ex;
            }
        }

        [OpusDB(1814, OpusAppVer.Opus71, 1814)]
        public void Update1814()
        {
            // SelectTodayList is rebuilt again here and in Update1817, having also been rebuilt in
            // Update1804.
            this.DM.CreateSP("SelectTodayList");
        }

        [OpusDB(1815, OpusAppVer.Opus70, 1815)]
        public void Update1815()
        {
            // Delegates to a named conversion run by DM instead of a schema object.
            this.DM.RunConvert("Convert7050UpdateBBSWrapperPath");
        }


        [OpusDB(1817, OpusAppVer.Opus70, 1817)]
        public void Update1817()
        {
            this.DM.CreateSP("SelectTodayList");
        }

        [OpusDB(1818, OpusAppVer.Opus70, 1818)]
        public void Update1818()
        {
            // Unlike Update1811, this does not first ensure that MessageCentral exists.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "RemittancePriority"))
                DM.CreateField("MessageCentral", "RemittancePriority");
        }

        [OpusDB(1819, OpusAppVer.Opus71, 1819)]
        public void Update1819()
        {
            // Steps run in dependency order: the table, its columns, its primary key, the
            // referencing columns on BaseBookingObject, and last the foreign key. The foreign key
            // needs both the referenced key and the referencing column to exist before it can be
            // created.
            if (!DM.ObjectExist(ObjectType.Table, "WaitinglistCategory", "WaitinglistCategory"))
                DM.CreateTable("WaitinglistCategory");

            // Columns are checked one by one, so this works whether the table was created just
            // above or already existed with only some of them.
            if (!DM.ObjectExist(ObjectType.Column, "WaitinglistCategory", "WaitinglistCategoryGUID"))
                DM.CreateField("WaitinglistCategory", "WaitinglistCategoryGUID");
            if (!DM.ObjectExist(ObjectType.Column, "WaitinglistCategory", "Name"))
                DM.CreateField("WaitinglistCategory", "Name");
            if (!DM.ObjectExist(ObjectType.Column, "WaitinglistCategory", "Active"))
                DM.CreateField("WaitinglistCategory", "Active");

            // The primary key is looked up by constraint name, while CreatePrimaryKey is given
            // only the table name.
            if (!DM.ObjectExist(ObjectType.PrimaryKey, "WaitinglistCategory", "PK_WaitinglistCategory_WaitinglistCategoryGUID"))
                DM.CreatePrimaryKey("WaitinglistCategory");

            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "WaitinglistCategory_GUID"))
                DM.CreateField("BaseBookingObject", "WaitinglistCategory_GUID");
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "Difficulty"))
                DM.CreateField("BaseBookingObject", "Difficulty");

            // Created only after both WaitinglistCategory_GUID and the WaitinglistCategory primary
            // key are in place, as the foreign key refers to both.
            if (!DM.ObjectExist(ObjectType.ForeignKey, "BaseBookingObject", "FK_BaseBookingObject_WaitinglistCategory_GUID"))
                DM.CreateForeignKey("BaseBookingObject", "FK_BaseBookingObject_WaitinglistCategory_GUID");
        }

        [OpusDB(1820, OpusAppVer.Opus71, 1820)]
        public void Update1820()
        {
            // The GhostBooking view is rebuilt before its insert and update procedures.
            DM.CreateView("GhostBooking");
            DM.CreateSP("InsertGhostBooking");
            DM.CreateSP("UpdateGhostBooking");
        }

        [OpusDB(1821, OpusAppVer.Opus71, 1821)]
        public void Update1821()
        {
        }

        [OpusDB(1822, OpusAppVer.Opus71, 1822)]
        public void Update1822()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(1823, OpusAppVer.Opus71, 1823)]
        public void Update1823()
        {
        }

        [OpusDB(1824, OpusAppVer.Opus71, 1824)]
        public void Update1824()
        {
        }

        [OpusDB(1825, OpusAppVer.Opus71, 1825)]
        public void Update1825()
        {
        }

        [OpusDB(1826, OpusAppVer.Opus70, 1826)]
        public void Update1826()
        {
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "RemittanceResponseStatus"))
                DM.CreateField("MessageCentral", "RemittanceResponseStatus");
        }

        [OpusDB(1827, OpusAppVer.Opus71, 1827)]
        public void Update1827()
        {
        }

        [OpusDB(1828, OpusAppVer.Opus70, 1828)]
        public void Update1828()
        {
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "DialogueStatus"))
                DM.CreateField("MessageCentral", "DialogueStatus");
        }

        [OpusDB(1829, OpusAppVer.Opus71, 1829)]
        public void Update1829()
        {
        }

        [OpusDB(1830, OpusAppVer.Opus71, 1830)]
        public void Update1830()
        {
        }

        [OpusDB(1831, OpusAppVer.Opus71, 1831)]
        public void Update1831()
        {
            // Uses the same table-then-column guard as Update1805, so ExternalOrderId is added
            // only where RegExternalService exists.
            if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService"))
                if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "ExternalOrderId"))
                    DM.CreateField("RegExternalService", "ExternalOrderId");
        }

        [OpusDB(1832, OpusAppVer.Opus71, 1832)]
        public void Update1832()
        {
        }

        [OpusDB(1833, OpusAppVer.Opus71, 1833)]
        public void Update1833()
        {
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        [OpusDB(1834, OpusAppVer.Opus70, 1834)]
        public void Update1834()
        {
            DM.CreateSP("InsertGhostBooking");
        }

        [OpusDB(1835, OpusAppVer.Opus71, 1835)]
        public void Update1835()
        {
            // The three number-related columns are added only when missing, before the Patient
            // view and the patient-number procedures are rebuilt.
            if (!this.DM.ObjectExist(ObjectType.Column, "MainActor", "HasHNumber"))
                this.DM.CreateField("MainActor", "HasHNumber");
            if (!this.DM.ObjectExist(ObjectType.Column, "MainActor", "HasFHNumber"))
                this.DM.CreateField("MainActor", "HasFHNumber");
            if (!this.DM.ObjectExist(ObjectType.Column, "MainActor", "FHNumber"))
                this.DM.CreateField("MainActor", "FHNumber");

            this.DM.CreateView("Patient");
            this.DM.CreateSP("UpdatePatientNo");
            this.DM.CreateSP("InsertPatientNo");

            // Drops and re-adds DisplayedPersonalNo with no existence check, unlike the guarded
            // columns above.
            this.DM.DeleteField("MainActor", "DisplayedPersonalNo");
            this.DM.CreateField("MainActor", "DisplayedPersonalNo");

            // Called last, after every column change in this update, so the views are refreshed
            // against the final column layout.
            this.DM.RefreshViews();
        }

        [OpusDB(1836, OpusAppVer.Opus71, 1836)]
        public void Update1836()
        {
        }

        [OpusDB(1837, OpusAppVer.Opus70, 1837)]
        public void Update1837()
        {
            // Indexes are looked up by name on their table and created only when absent.
            if (!DM.ObjectExist(ObjectType.Index, "Audit", "PK_Audit"))
                DM.CreateIndex("Audit", "PK_Audit");
            if (!DM.ObjectExist(ObjectType.Index, "HealthProp", "IX_HealthProp_HealthPropID_5"))
                DM.CreateIndex("HealthProp", "IX_HealthProp_HealthPropID_5");
        }

        [OpusDB(1838, OpusAppVer.Opus71, 1838)]
        public void Update1838()
        {
            // Each of the four indexes is checked separately, so a database that already has some
            // of them gains only the missing ones.
            if (!DM.ObjectExist(ObjectType.Index, "BookingHistory", "IX_INC_BookingHistory_NewBooking_ID"))
                DM.CreateIndex("BookingHistory", "IX_INC_BookingHistory_NewBooking_ID");
            if (!DM.ObjectExist(ObjectType.Index, "Journal", "IX_INC_PID_KODE_REFTBID_3"))
                DM.CreateIndex("Journal", "IX_INC_PID_KODE_REFTBID_3");
            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_INC_WorkPeriod_6_7"))
                DM.CreateIndex("WorkPeriod", "IX_INC_WorkPeriod_6_7");
            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_INC_WorkPeriod_3_1"))
                DM.CreateIndex("WorkPeriod", "IX_INC_WorkPeriod_3_1");
        }

        [OpusDB(1839, OpusAppVer.Opus70, 1839)]
        public void Update1839()
        {
            // Only one branch runs: a missing column is created from its definition, while an
            // existing one is passed to UpdateField with the varchar type and the size and flag
            // arguments given here.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "XmlMessage"))
            {
                DM.CreateField("MessageCentral", "XmlMessage");
            }
            else // Update dataType
            {
                DM.UpdateField("MessageCentral", "XmlMessage", FieldType.opVarchar, 0, false);
            }
        }

        [OpusDB(1840, OpusAppVer.Opus71, 1840)]
        public void Update1840()
        {
        }

        [OpusDB(1841, OpusAppVer.Opus70, 1841)]
        public void Update1841()
        {
            // Like Update1818, this does not first ensure that MessageCentral exists.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "Record_ID"))
                DM.CreateField("MessageCentral", "Record_ID");
        }

        [OpusDB(1842, OpusAppVer.Opus71, 1842)]
        public void Update1842()
        {
        }

        /// <summary>
        /// The only attribute in this file that takes a fourth argument, OpusBuild.General.
        /// </summary>
        [OpusDB(1801, OpusAppVer.Opus70, 1801, OPUS.Main.OpusBuild.General)]
        public void Update1801()
        {
            // Each call refreshes one predefined Setting row, picked by converting the SettingID
            // enum value to its integer; the four calls differ only in that ID.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                Convert.ToInt32(SettingID.ExternalBBSServer), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                Convert.ToInt32(SettingID.ExternalBBSPort), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                Convert.ToInt32(SettingID.ExternalBBSPath), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                Convert.ToInt32(SettingID.RemittanceProcessedFolder), true);
        }

        [OpusDB(1800, OpusAppVer.Opus70, 1800)]
        public void Update1800()
        {
            // Same pattern as Update1801, but on the predefined ItemCode table, keyed by
            // ItemCodeID values.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"],
                Convert.ToInt32(ItemCodeID.EHealthPaymentCodeStringField), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"],
                Convert.ToInt32(ItemCodeID.EHealthPaymentCodeIntField), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"],
                Convert.ToInt32(ItemCodeID.EHealthDogPaymentInfoStringField), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"],
                Convert.ToInt32(ItemCodeID.EHealthDogPaymentInfoIntField), true);
        }

        [OpusDB(1799, OpusAppVer.Opus70, 1799)]
        public void Update1799()
        {
            // Refreshes the predefined Setting rows for the message sender and receiver.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                Convert.ToInt32(SettingID.MessageSender), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                Convert.ToInt32(SettingID.MessageReceiver), true);
        }

        [OpusDB(1793, OpusAppVer.Opus70, 1793)]
        public void Update1793()
        {
            int iReturnValue = 0;
            string sMsg = "";

            // The column is added only when missing, and the three views are refreshed afterwards
            // in any case. sp_refreshview is a SQL Server system procedure that updates a
            // non-schema-bound view's metadata to match the current columns of the objects it
            // reads.
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "EmailExtranet"))
                DM.CreateField("MainActor", "EmailExtranet");
            //Customer
            MSSQLDM.ExecuteSQLScalar("sp_refreshview Customer ", ref iReturnValue, ref sMsg);
            //Employee
            MSSQLDM.ExecuteSQLScalar("sp_refreshview Employee ", ref iReturnValue, ref sMsg);
            //Patient
            MSSQLDM.ExecuteSQLScalar("sp_refreshview Patient ", ref iReturnValue, ref sMsg);

            // The Supply object is built from the connection's DB culture and login info, and the
            // special function then runs under that login.
            Supply SupplyOut = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            SupplyOut.SpecialFunctionUpdateSocialInsuranceOffices();
        }

        [OpusDB(1792, OpusAppVer.Opus62, 1792)]
        public void Update1792()
        {
            // Refreshes one PermissionEntity predefined row, identified by the hash code of
            // Entity.BookingObject, whereas the other UpdatePreDefValue calls here use
            // Convert.ToInt32.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                OPUS.Main.Entity.BookingObject.GetHashCode(), true);
        }
    }
}
