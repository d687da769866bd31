/*
 * Applies a run of numbered schema and data updates to a SQL Server database, one public method
 * per step, each tagged with an OpusDB attribute whose first and third arguments repeat the number
 * in its name. Many steps call a DM create method only when the matching DM.ObjectExist check
 * returns false; others pass object names to DM.CreateSP, DM.CreateView or DM.RunConvert, or send
 * raw T-SQL through MSSQLDM. Update1813 rewrites the stored content of every communication
 * template, replacing escape sequences and localized tag texts with fixed bracketed tokens.
 * Update1823, 1824, 1827 and 1829 build on one another: the SePediatricResponsibility table comes
 * first, then its triggers, and 1829 adds a column and replaces the trigger that 1827 created. The
 * methods keep no state of their own beyond the DM and MSSQLDM members; several have empty bodies
 * and several repeat a call made by an earlier step.
 */
namespace OPUS.DataAccess
{
    using System;
    using System.Linq;
    using System.Text;
    using OPUS.DataAccess;
    using OPUS.BusinessLogic;
    using OPUS.Main;
    using OPUS.General;
    using System.Data;
    using OPUS.DataAccess.Properties;

    /// <summary>
    /// OPUS database update
    /// </summary>
    internal partial class OpusUpdate
    {
        /// <summary>
        /// Ensure that all replacements have been made
        /// </summary>
        [OpusDB(1813, OpusAppVer.Opus70, 1813, OPUS.Main.OpusBuild.General)]
        public void Update1813()
        {
            // Any exception from the query, from parsing a key or from an UPDATE ends the loop at
            // that row and is passed on to the caller, so later templates are not processed.
            try
            {
                string strSQLErrorMessage = "";
                int count = 0;
                // Reads the key and content of every template in one query. The ref arguments
                // count and strSQLErrorMessage are not examined afterwards in this method.
                DataSet dSet = MSSQLDM.ExecuteSQLAdapter("SELECT CommunicationTemplateGUID, TemplateContentXML FROM CommunicationTemplate ", ref count, ref strSQLErrorMessage);
                // Only the first table of the result is walked. If no table comes back, the step
                // does nothing.
                if (dSet.Tables.Count > 0)
                {
                    foreach (DataRow row in dSet.Tables[0].Rows)
                    {
                        // Guid.Parse throws a FormatException when the key text is not a GUID, and
                        // a NULL key becomes an empty string that also fails to parse. The parsed
                        // value goes back into the WHERE clause in its default hyphenated form.
                        Guid gCommunication = Guid.Parse(row["CommunicationTemplateGUID"].ToString());
                        // Rows whose content is NULL are skipped entirely, so they stay NULL
                        // instead of being written back as an empty string.
                        if (row["TemplateContentXML"] != DBNull.Value)
                        {
                            // Every replacement below works on this one string in the order
                            // written. String.Replace is ordinal and case-sensitive, so an escape
                            // written with upper-case hex digits, such as \'C5, is left untouched.
                            string templateXml = row["TemplateContentXML"].ToString();

                            //  Most common Scandinavian characters need to be replaced
                            templateXml = templateXml.Replace(@"\'c5", "Å");
                            // Each two-hex-digit escape maps to exactly one character. The
                            // replacement characters contain no backslash, so no replacement can
                            // create a new match for a later escape in this list.
                            templateXml = templateXml.Replace(@"\'c4", "Ä");
                            templateXml = templateXml.Replace(@"\'d6", "Ö");
                            templateXml = templateXml.Replace(@"\'e5", "å");
                            templateXml = templateXml.Replace(@"\'e4", "ä");
                            templateXml = templateXml.Replace(@"\'f6", "ö");
                            templateXml = templateXml.Replace(@"\'f8", "ø");
                            templateXml = templateXml.Replace(@"\'e6", "æ");
                            templateXml = templateXml.Replace(@"\'d8", "Ø");
                            templateXml = templateXml.Replace(@"\'c6", "Æ");

                            // Replace dash signs
                            templateXml = templateXml.Replace(@"\'b7", "-");

                            // The tag texts come from the project's resource class and are swapped
                            // for fixed bracketed tokens that do not depend on language. Because
                            // the replacements run in sequence, a resource text that also appears
                            // inside a later one is replaced first and leaves that later text
                            // unmatched.
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagDate, "[GENERAL_DATE]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagPage, "[GENERAL_PAGE]");

                            //  Patient data 
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagPatientDisplayedName, "[PATIENT_DISPLAYED_NAME]");
                            // The patient tags come after the date and page tags. A tag text that
                            // never occurs in a template simply leaves the string unchanged.
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagPatientFirstName, "[PATIENT_FIRSTNAME]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagPatientLastName, "[PATIENT_LASTNAME]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagPatientAddress1, "[PATIENT_ADDRESS1]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagPatientAddress2, "[PATIENT_ADDRESS2]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagPatientPostalCode, "[PATIENT_POSTAL_CODE]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagPatientCity, "[PATIENT_CITY]");

                            //  Recipient
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagReceiverDisplayedName, "[OTHER_RECIPIENT_DISPLAYED_NAME]");
                            // The receiver resource texts map to tokens that begin with
                            // OTHER_RECIPIENT rather than RECEIVER, so the stored token names
                            // differ from the resource names.
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagReceiverTitle, "[OTHER_RECIPIENT_TITLE]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagReceiverFirstName, "[OTHER_RECIPIENT_FIRSTNAME]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagReceiverLastName, "[OTHER_RECIPIENT_LASTNAME]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagReceiverAddress1, "[OTHER_RECIPIENT_ADDRESS1]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagReceiverAddress2, "[OTHER_RECIPIENT_ADDRESS2]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagReceiverPostalCode, "[OTHER_RECIPIENT_POSTAL_CODE]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagReceiverCity, "[OTHER_RECIPIENT_CITY]");

                            //  Clinic data
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagCompanyName, "[BUSINESS_NAME]");
                            // The company resource texts map to tokens that begin with BUSINESS.
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagCompanyAddress1, "[BUSINESS_ADDRESS1]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagCompanyAddress2, "[BUSINESS_ADDRESS2]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagCompanyPostalCode, "[BUSINESS_POSTAL_CODE]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagCompanyCity, "[BUSINESS_CITY]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagCompanyOrgNo, "[BUSINESS_ORGNO]");
                            // The provider tag maps to the BUSINESS_EMPLOYEE token, not to a token
                            // named after the provider.
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagCompanyProvider, "[BUSINESS_EMPLOYEE]");

                            //  Guardian economy
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagGuardianEconomyDisplayedName, "[GUARDIAN_INVOICE_DISPLAYED_NAME]");
                            // The guardian economy tags map to tokens that begin with
                            // GUARDIAN_INVOICE.
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagGuardianEconomyFirstName, "[GUARDIAN_INVOICE_FIRSTNAME]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagGuardianEconomyLastName, "[GUARDIAN_INVOICE_LASTNAME]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagGuardianEconomyAddress1, "[GUARDIAN_INVOICE_ADDRESS1]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagGuardianEconomyAddress2, "[GUARDIAN_INVOICE_ADDRESS2]");
                            // In this group the city is replaced before the postal code, the
                            // reverse of the other groups. That order only matters if one of the
                            // two tag texts contains the other.
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagGuardianEconomyCity, "[GUARDIAN_INVOICE_CITY]");
                            templateXml = templateXml.Replace(Resources.ResText_CommunicationTagGuardianEconomyPostalCode, "[GUARDIAN_INVOICE_POSTAL_CODE]");

                            // Doubles every apostrophe so the content fits inside the
                            // single-quoted literal of the UPDATE below; for example, O'Neil is
                            // written as 'O''Neil' and stored as O'Neil. This runs after the tag
                            // replacements, because doubling first would change any tag text that
                            // contains an apostrophe so that it no longer matches.
                            templateXml = templateXml.Replace("'", "''");

                            // Update the record
                            MSSQLDM.ExecuteSQL("UPDATE CommunicationTemplate SET TemplateContentXML = '" + templateXml + "' WHERE CommunicationTemplateGUID = '" + gCommunication + "'");
                        }


                    }
                }

            }
            catch (Exception eException)
            {
                // Rethrows the caught exception to the caller unchanged; nothing is logged or
                // undone here.
                throw eException;
            }
        }

        [OpusDB(1814, OpusAppVer.Opus71, 1814, OPUS.Main.OpusBuild.General)]
        public void Update1814()
        {
            // Update1817 makes the same call with the same name, tagged with OpusAppVer.Opus70
            // instead of Opus71.
            DM.CreateSP("SelectTodayList");
        }

        [OpusDB(1815, OpusAppVer.Opus70, 1815, OPUS.Main.OpusBuild.General)]
        public void Update1815()
        {
            // Sets standard wrapper path for BBS
            DM.RunConvert("Convert7050UpdateBBSWrapperPath");
        }

        /// <summary>
        /// Has an empty body, so running this step issues no statements.
        /// </summary>
        [OpusDB(1816, OpusAppVer.Opus70, 1816, OPUS.Main.OpusBuild.General)]
        public void Update1816()
        {
           
        }

        /// <summary>
        /// Update of todaylist - splitted patientStatus and attends
        /// </summary>
        [OpusDB(1817, OpusAppVer.Opus70, 1817, OPUS.Main.OpusBuild.General)]
        public void Update1817()
        {
            DM.CreateSP("SelectTodayList");
        }

        [OpusDB(1818, OpusAppVer.Opus70, 1818, OPUS.Main.OpusBuild.General)]
        public void Update1818()
        {
            //New field in MessageCentral - RemittancePriority
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "RemittancePriority"))
            {
                // CreateField runs only when DM.ObjectExist returns false for this column. The
                // same guard is used for every other column added to MessageCentral in this file.
                DM.CreateField("MessageCentral", "RemittancePriority");
            }
        }
        
        /// <summary>
        /// Waitlist category
        /// </summary>
        [OpusDB(1819, OpusAppVer.Opus71, 1819, OPUS.Main.OpusBuild.General)]
        public void Update1819()
        {
            // The calls run in dependency order: first the table, then its three columns, then its
            // primary key, then the two new BaseBookingObject columns, and last the foreign key.
            // That key is requested only after both the column it is named after and the
            // WaitinglistCategory primary key have had their turn.
            if (!DM.ObjectExist(ObjectType.Table, "WaitinglistCategory", "WaitinglistCategory"))
            {
                DM.CreateTable("WaitinglistCategory");
            }
            if (!DM.ObjectExist(ObjectType.Column, "WaitinglistCategory", "WaitinglistCategoryGUID"))
            {
                DM.CreateField("WaitinglistCategory", "WaitinglistCategoryGUID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "WaitinglistCategory", "Name"))
            {
                DM.CreateField("WaitinglistCategory", "Name");
            }
            if (!DM.ObjectExist(ObjectType.Column, "WaitinglistCategory", "Active"))
            {
                DM.CreateField("WaitinglistCategory", "Active");
            }
            // The check looks for the key name PK_WaitinglistCategory_WaitinglistCategoryGUID, but
            // CreatePrimaryKey is given only the table name. A rerun skips creation only if the
            // key that call produces carries exactly that name.
            if (!DM.ObjectExist(ObjectType.PrimaryKey, "WaitinglistCategory", "PK_WaitinglistCategory_WaitinglistCategoryGUID"))
            {
                DM.CreatePrimaryKey("WaitinglistCategory");
            }
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "WaitinglistCategory_GUID"))
            {
                DM.CreateField("BaseBookingObject", "WaitinglistCategory_GUID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "Difficulty"))
            {
                DM.CreateField("BaseBookingObject", "Difficulty");
            }
            if (!DM.ObjectExist(ObjectType.ForeignKey, "BaseBookingObject", "FK_BaseBookingObject_WaitinglistCategory_GUID"))
            {
                DM.CreateForeignKey("BaseBookingObject","FK_BaseBookingObject_WaitinglistCategory_GUID");
            }
        }

        [OpusDB(1820, OpusAppVer.Opus71, 1820, OPUS.Main.OpusBuild.General)]
        public void Update1820()
        {
            // These three calls have no existence checks, unlike the column steps, so how a rerun
            // behaves depends on how DM handles a name that already exists.
            DM.CreateView("GhostBooking");
            DM.CreateSP("InsertGhostBooking");
            DM.CreateSP("UpdateGhostBooking");
        }

        [OpusDB(1821, OpusAppVer.Opus71, 1821, OPUS.Main.OpusBuild.General)]
        public void Update1821()
        {
            if (DM.ObjectExist(ObjectType.Table, "ExternalService", "ExternalService"))
            {
                // Runs only when the ExternalService table is present. It writes the same value to
                // both rows 5 and 6, and Update1831 later overwrites those same rows with another
                // value.
                this.MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DisplayFields = 520 WHERE ServiceID IN (5,6);");
            }
        }

        [OpusDB(1822, OpusAppVer.Opus71, 1822, OPUS.Main.OpusBuild.General)]
        public void Update1822()
        {
            // Update1851 and Update1852 repeat this exact call under different application version
            // tags.
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(1823, OpusAppVer.Opus71, 1823, OPUS.Main.OpusBuild.General)]
        public void Update1823()
        {
            if (!DM.ObjectExist(ObjectType.Table, "SePediatricResponsibility", "SePediatricResponsibility"))
            {
                // Update1824, 1827 and 1829 attach triggers and a column to this table, so they
                // rely on this step having run first.
                DM.CreateTable("SePediatricResponsibility");
            }
        }

        /// <summary>
        /// Create inactivating trigger for SePediatricResponsibility
        /// </summary>
        [OpusDB(1824, OpusAppVer.Opus71, 1824, OPUS.Main.OpusBuild.General)]
        public void Update1824()
        {
            // The drop is guarded by a lookup in sys.triggers by object id, so it succeeds whether
            // or not the trigger exists. CREATE TRIGGER fails when the name is already taken, so
            // this drop is what allows the step to run again.
            StringBuilder dropTriggerSql = new StringBuilder();
            dropTriggerSql.Append("IF EXISTS (SELECT * \n");
            dropTriggerSql.Append("           FROM   sys.triggers \n");
            dropTriggerSql.Append("           WHERE  object_id = Object_id(N'[dbo].[SePediatricResponsibilityInactivate]')) \n");
            dropTriggerSql.Append("  DROP TRIGGER [dbo].[SePediatricResponsibilityInactivate]  \n");

            // This after-insert trigger sets Active = 0 on every older row of each inserted
            // patient, where older means a lower PediatricResponsibilityID. For example, if a
            // patient has rows 10 and 12 and row 15 is inserted, rows 10 and 12 become inactive
            // and row 15 keeps the Active value it was inserted with. In a multi-row insert for
            // one patient, the lower inserted IDs are also deactivated by the higher ones.
            StringBuilder createTriggerSql = new StringBuilder();
            createTriggerSql.Append("CREATE TRIGGER SePediatricResponsibilityInactivate \n");
            createTriggerSql.Append("ON SePediatricResponsibility \n");
            createTriggerSql.Append("FOR INSERT \n");
            createTriggerSql.Append("AS \n");
            createTriggerSql.Append("  UPDATE SePediatricResponsibility \n");
            createTriggerSql.Append("  SET    SePediatricResponsibility.Active = 0 \n");
            createTriggerSql.Append("  FROM   SePediatricResponsibility ped \n");
            createTriggerSql.Append("         INNER JOIN Inserted i \n");
            createTriggerSql.Append("           ON ped.PatientActor_ID = i.PatientActor_ID \n");
            createTriggerSql.Append("  WHERE  ped.PediatricResponsibilityID < i.PediatricResponsibilityID ");

            // The two scripts go in separate calls because CREATE TRIGGER must be the first
            // statement in its batch, and the drop has to finish before the create.
            this.MSSQLDM.ExecuteSQL(dropTriggerSql.ToString());
            this.MSSQLDM.ExecuteSQL(createTriggerSql.ToString());

        }

        [OpusDB(1825, OpusAppVer.Opus71, 1825, OPUS.Main.OpusBuild.General)]
        public void Update1825()
        {
        }

        /// <summary>
        /// New field in MessageCentral for remittance response status
        /// </summary>
        [OpusDB(1826, OpusAppVer.Opus70, 1826, OPUS.Main.OpusBuild.General)]
        public void Update1826()
        {
            //New field in MessageCentral - RemittanceResponseStatus
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "RemittanceResponseStatus"))
            {
                DM.CreateField("MessageCentral", "RemittanceResponseStatus");
            }
        }

        /// <summary>
        /// Create trigger that makes sure there is only one listing per period and listing criteria
        /// </summary>
        [OpusDB(1827, OpusAppVer.Opus71, 1827, OPUS.Main.OpusBuild.General)]
        public void Update1827()
        {

            // Uses the same guarded drop pattern as Update1824, but for the instead-of trigger, so
            // this step can also be rerun.
            StringBuilder dropTriggerSql = new StringBuilder();
            dropTriggerSql.Append("IF EXISTS (SELECT * \n");
            dropTriggerSql.Append("           FROM   sys.triggers \n");
            dropTriggerSql.Append("           WHERE  object_id = Object_id(N'[dbo].[InsteadInsertTriggerSePediatricResponsibility]')) \n");
            dropTriggerSql.Append("  DROP TRIGGER [dbo].[InsteadInsertTriggerSePediatricResponsibility]  \n");

            // INSTEAD OF INSERT replaces every insert with this body. The rows are copied in only
            // when no active row exists for the same patient with equal catchment flag, start
            // date, end date and not-listed code. COALESCE makes two NULLs compare equal, so an
            // active row with a NULL end date blocks a new row that also has a NULL end date. If
            // any inserted row matches, the whole batch is silently dropped.
            StringBuilder createTriggerSql = new StringBuilder();
            createTriggerSql.Append("CREATE TRIGGER InsteadInsertTriggerSePediatricResponsibility \n");
            createTriggerSql.Append("ON SePediatricResponsibility \n");
            createTriggerSql.Append("INSTEAD OF INSERT \n");
            createTriggerSql.Append("AS \n");
            createTriggerSql.Append("  BEGIN \n");
            createTriggerSql.Append("      IF NOT EXISTS (SELECT * \n");
            createTriggerSql.Append("                     FROM   SePediatricResponsibility ped \n");
            createTriggerSql.Append("                            INNER JOIN Inserted i \n");
            createTriggerSql.Append("                              ON ped.PatientActor_ID = i.PatientActor_ID \n");
            createTriggerSql.Append("                     WHERE  ped.PatientActor_ID = i.PatientActor_ID \n");
            createTriggerSql.Append("                            AND ped.Active = 1 \n");
            createTriggerSql.Append("                            AND COALESCE(ped.IsInCatchmentArea, '') = COALESCE(i.IsInCatchmentArea, '') \n");
            createTriggerSql.Append("                            AND COALESCE(ped.ListedStartDate, '') = COALESCE(i.ListedStartDate, '') \n");
            createTriggerSql.Append("                            AND COALESCE(ped.ListedEndDate, '') = COALESCE(i.ListedEndDate, '') \n");
            createTriggerSql.Append("                            AND COALESCE(ped.NotListedCode, '') = COALESCE(i.NotListedCode, '')) \n");
            // Only the listed columns are copied. Any other column is filled by its default or
            // identity, so a value supplied for an unlisted column is lost. The trigger's own
            // INSERT fires the after-insert trigger from Update1824, which then deactivates older
            // rows.
            createTriggerSql.Append("        INSERT INTO SePediatricResponsibility \n");
            createTriggerSql.Append("                    (PatientActor_ID, \n");
            createTriggerSql.Append("                     User_ID, \n");
            createTriggerSql.Append("                     Business_ID, \n");
            createTriggerSql.Append("                     Active, \n");
            createTriggerSql.Append("                     RegDate, \n");
            createTriggerSql.Append("                     IsInCatchmentArea, \n");
            createTriggerSql.Append("                     ListedStartDate, \n");
            createTriggerSql.Append("                     ListedEndDate, \n");
            createTriggerSql.Append("                     NotListedCode) \n");
            createTriggerSql.Append("        SELECT PatientActor_ID, \n");
            createTriggerSql.Append("               User_ID, \n");
            createTriggerSql.Append("               Business_ID, \n");
            createTriggerSql.Append("               Active, \n");
            createTriggerSql.Append("               RegDate, \n");
            createTriggerSql.Append("               IsInCatchmentArea, \n");
            createTriggerSql.Append("               ListedStartDate, \n");
            createTriggerSql.Append("               ListedEndDate, \n");
            createTriggerSql.Append("               NotListedCode \n");
            createTriggerSql.Append("        FROM   Inserted \n");
            createTriggerSql.Append("  END ");

            // The existing trigger is dropped first so that the CREATE in the next call does not
            // fail on the name.
            this.MSSQLDM.ExecuteSQL(dropTriggerSql.ToString());
            this.MSSQLDM.ExecuteSQL(createTriggerSql.ToString());

        }

        [OpusDB(1828, OpusAppVer.Opus70, 1828, OPUS.Main.OpusBuild.General)]
        public void Update1828()
        {
            //New field in MessageCentral - DialogueStatus
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "DialogueStatus"))
            {
                DM.CreateField("MessageCentral", "DialogueStatus");
            }
        }

        [OpusDB(1829, OpusAppVer.Opus71, 1829, OPUS.Main.OpusBuild.General)]
        public void Update1829()
        {
            // SePediatricResponsibility - New field ChangedCode
            if (!DM.ObjectExist(ObjectType.Column, "SePediatricResponsibility", "ChangedCode"))
            {
                // The column is added before the trigger is recreated, because the new trigger
                // body names ChangedCode and creating it against a table without that column would
                // fail.
                DM.CreateField("SePediatricResponsibility", "ChangedCode");
            }
            // Both procedure calls also come after the column exists.
            DM.CreateSP("InsertPatientSe");
            DM.CreateSP("UpdatePatientSe");

            StringBuilder dropTriggerSql = new StringBuilder();
            dropTriggerSql.Append("IF EXISTS (SELECT * \n");
            dropTriggerSql.Append("           FROM   sys.triggers \n");
            dropTriggerSql.Append("           WHERE  object_id = Object_id(N'[dbo].[InsteadInsertTriggerSePediatricResponsibility]')) \n");
            dropTriggerSql.Append("  DROP TRIGGER [dbo].[InsteadInsertTriggerSePediatricResponsibility]  \n");

            // The body matches Update1827 except that ChangedCode is now copied. The duplicate
            // test still ignores ChangedCode, so two rows that differ only in that column are
            // still treated as duplicates.
            StringBuilder createTriggerSql = new StringBuilder();
            createTriggerSql.Append("CREATE TRIGGER InsteadInsertTriggerSePediatricResponsibility \n");
            createTriggerSql.Append("ON SePediatricResponsibility \n");
            createTriggerSql.Append("INSTEAD OF INSERT \n");
            createTriggerSql.Append("AS \n");
            createTriggerSql.Append("  BEGIN \n");
            createTriggerSql.Append("      IF NOT EXISTS (SELECT * \n");
            createTriggerSql.Append("                     FROM   SePediatricResponsibility ped \n");
            createTriggerSql.Append("                            INNER JOIN Inserted i \n");
            createTriggerSql.Append("                              ON ped.PatientActor_ID = i.PatientActor_ID \n");
            createTriggerSql.Append("                     WHERE  ped.PatientActor_ID = i.PatientActor_ID \n");
            createTriggerSql.Append("                            AND ped.Active = 1 \n");
            createTriggerSql.Append("                            AND COALESCE(ped.IsInCatchmentArea, '') = COALESCE(i.IsInCatchmentArea, '') \n");
            createTriggerSql.Append("                            AND COALESCE(ped.ListedStartDate, '') = COALESCE(i.ListedStartDate, '') \n");
            createTriggerSql.Append("                            AND COALESCE(ped.ListedEndDate, '') = COALESCE(i.ListedEndDate, '') \n");
            createTriggerSql.Append("                            AND COALESCE(ped.NotListedCode, '') = COALESCE(i.NotListedCode, '')) \n");
            createTriggerSql.Append("        INSERT INTO SePediatricResponsibility \n");
            createTriggerSql.Append("                    (PatientActor_ID, \n");
            createTriggerSql.Append("                     User_ID, \n");
            createTriggerSql.Append("                     Business_ID, \n");
            createTriggerSql.Append("                     Active, \n");
            createTriggerSql.Append("                     RegDate, \n");
            createTriggerSql.Append("                     ChangedCode, \n");
            createTriggerSql.Append("                     IsInCatchmentArea, \n");
            createTriggerSql.Append("                     ListedStartDate, \n");
            createTriggerSql.Append("                     ListedEndDate, \n");
            createTriggerSql.Append("                     NotListedCode) \n");
            createTriggerSql.Append("        SELECT PatientActor_ID, \n");
            createTriggerSql.Append("               User_ID, \n");
            createTriggerSql.Append("               Business_ID, \n");
            createTriggerSql.Append("               Active, \n");
            createTriggerSql.Append("               RegDate, \n");
            createTriggerSql.Append("               ChangedCode, \n");
            createTriggerSql.Append("               IsInCatchmentArea, \n");
            createTriggerSql.Append("               ListedStartDate, \n");
            createTriggerSql.Append("               ListedEndDate, \n");
            createTriggerSql.Append("               NotListedCode \n");
            createTriggerSql.Append("        FROM   Inserted \n");
            createTriggerSql.Append("  END ");

            // Replaces the trigger that Update1827 created, using the same drop-then-create order.
            this.MSSQLDM.ExecuteSQL(dropTriggerSql.ToString());
            this.MSSQLDM.ExecuteSQL(createTriggerSql.ToString());
        }

        [OpusDB(1830, OpusAppVer.Opus71, 1830, OPUS.Main.OpusBuild.General)]
        public void Update1830()
        {
            // Update1836, 1840, 1842 and 1844 repeat this exact call.
            DM.CreateSP("Createpedstatistics");
        }

        [OpusDB(1831, OpusAppVer.Opus71, 1831, OPUS.Main.OpusBuild.General)]
        public void Update1831()
        {
            //New field in RegExternalService - ExternalOrderId
            if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService"))
            {
                // The column check is nested inside the table check, so nothing is attempted when
                // RegExternalService is absent.
                if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "ExternalOrderId"))
                {
                    DM.CreateField("RegExternalService", "ExternalOrderId");
                }
            }

            //DisplayFields for ServiceId 5 and 6
            if (DM.ObjectExist(ObjectType.Table, "ExternalService", "ExternalService"))
            {
                // Overwrites the value that Update1821 wrote to the same two rows. Both steps
                // check only that the table exists, not that rows 5 and 6 exist.
                this.MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DisplayFields = 4632 WHERE ServiceID IN (5,6);");
            }
        }

        [OpusDB(1832, OpusAppVer.Opus71, 1832, OPUS.Main.OpusBuild.General)]
        public void Update1832()
        {
            // Update1843 repeats this same pair of calls.
            DM.CreateSP("InsertRecall");
            DM.CreateSP("UpdateRecall");
        }

        [OpusDB(1833, OpusAppVer.Opus71, 1833, OPUS.Main.OpusBuild.General)]
        public void Update1833()
        {
            // Passes the insert and update names for Business, in the same order as the Recall
            // pair in Update1832.
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }



        /// <summary>
        /// ---- Obsolete ---
        /// </summary>
        [OpusDB(1834, OpusAppVer.Opus70, 1834, OPUS.Main.OpusBuild.General)]
        public void Update1834()
        {
            // The summary marks this step obsolete, yet its body still makes a call, so running it
            // is not a no-op.
            DM.CreateSP("InsertGhostBooking");
        }

        /// <summary>
        /// Has an empty body, so this step issues no statements.
        /// </summary>
        [OpusDB(1835, OpusAppVer.Opus71, 1835, OPUS.Main.OpusBuild.General)]
        public void Update1835()
        {
        }

        [OpusDB(1836, OpusAppVer.Opus71, 1836, OPUS.Main.OpusBuild.General)]
        public void Update1836()
        {
            // Identical to Update1830.
            DM.CreateSP("Createpedstatistics");
        }

        /// <summary>
        /// Create primary key on AuditId in audit table
        /// </summary>
        [OpusDB(1837, OpusAppVer.Opus70, 1837, OPUS.Main.OpusBuild.General)]
        public void Update1837()
        {
            // Each index is checked by name within its own table. PK_Audit is requested through
            // CreateIndex, not through CreatePrimaryKey as in Update1819.
            if (!DM.ObjectExist(ObjectType.Index, "Audit", "PK_Audit"))
            {
                DM.CreateIndex("Audit", "PK_Audit");
            }

            if (!DM.ObjectExist(ObjectType.Index, "HealthProp", "IX_HealthProp_HealthPropID_5"))
            {
                DM.CreateIndex("HealthProp", "IX_HealthProp_HealthPropID_5");
            }
        }

        [OpusDB(1838, OpusAppVer.Opus71, 1838, OPUS.Main.OpusBuild.General)]
        public void Update1838()
        {

            // Four independent index checks. Each index is created only when its name is not found
            // on its own table, so one that already exists does not stop the others.
            if (!DM.ObjectExist(ObjectType.Index, "BookingHistory", "IX_INC_BookingHistory_NewBooking_ID"))
            {
                DM.CreateIndex("BookingHistory", "IX_INC_BookingHistory_NewBooking_ID");
            }

            if (!DM.ObjectExist(ObjectType.Index, "Journal", "IX_INC_PID_KODE_REFTBID_3"))
            {
                DM.CreateIndex("Journal", "IX_INC_PID_KODE_REFTBID_3");
            }

            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_INC_WorkPeriod_6_7"))
            {
                DM.CreateIndex("WorkPeriod", "IX_INC_WorkPeriod_6_7");
            }

            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_INC_WorkPeriod_3_1"))
            {
                DM.CreateIndex("WorkPeriod", "IX_INC_WorkPeriod_3_1");
            }
        }

        [OpusDB(1839, OpusAppVer.Opus70, 1839, OPUS.Main.OpusBuild.General)]
        /// <summary>
        /// Lengthen xml message field in the communication table
        /// </summary>
        public void Update1839()
        {
            // Creates the column when absent and otherwise passes opVarchar, 0 and false to
            // UpdateField. Update1849 passes the same arguments except true for the last one.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "XmlMessage"))
            {
                DM.CreateField("MessageCentral", "XmlMessage");
            }
            else
            {
                DM.UpdateField("MessageCentral", "XmlMessage", FieldType.opVarchar, 0, false);
            }
        }

        [OpusDB(1840, OpusAppVer.Opus71, 1840, OPUS.Main.OpusBuild.General)]
        public void Update1840()
        {
            // Same call as Update1830, repeated.
            DM.CreateSP("Createpedstatistics");
        }

        [OpusDB(1841, OpusAppVer.Opus70, 1841, OPUS.Main.OpusBuild.General)]
        public void Update1841()
        {
            //New field in MessageCentral - Record_ID
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "Record_ID"))
            {
                // Same guard pattern as the other MessageCentral columns.
                DM.CreateField("MessageCentral", "Record_ID");
            }
        }

        [OpusDB(1842, OpusAppVer.Opus71, 1842, OPUS.Main.OpusBuild.General)]
        public void Update1842()
        {
            // Same call as Update1830, repeated.
            DM.CreateSP("Createpedstatistics");
        }

        [OpusDB(1843, OpusAppVer.Opus71, 1843, OPUS.Main.OpusBuild.General)]
        public void Update1843()
        {
            // Same pair of calls as Update1832, repeated.
            DM.CreateSP("InsertRecall");
            DM.CreateSP("UpdateRecall");
        }

        [OpusDB(1844, OpusAppVer.Opus71, 1844, OPUS.Main.OpusBuild.General)]
        public void Update1844()
        {
            // Same call as Update1830, repeated.
            DM.CreateSP("Createpedstatistics");
        }

        [OpusDB(1845, OpusAppVer.Opus71, 1845, OPUS.Main.OpusBuild.General)]
        public void Update1845()
        {
            //New field in MessageCentral - TimeRequestStatus
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "TimeRequestStatus"))
            {
                // Same guard pattern as the other MessageCentral columns.
                DM.CreateField("MessageCentral", "TimeRequestStatus");
            }
        }

        [OpusDB(1846, OpusAppVer.Opus70, 1846, OPUS.Main.OpusBuild.General)]
        public void Update1846()
        {
            // All four columns are handled before any foreign key, so each key is requested only
            // after the column it is named after has had its turn.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "User_ID")) 
            { 
                DM.CreateField("MessageCentral", "User_ID"); 
            }
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "Business_ID")) 
            { 
                DM.CreateField("MessageCentral", "Business_ID"); 
            }
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "Employee_ID")) 
            { 
                DM.CreateField("MessageCentral", "Employee_ID"); 
            }
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "Customer_ID")) 
            { 
                DM.CreateField("MessageCentral", "Customer_ID"); 
            }
            // Each foreign key is checked by its own name, so one that already exists does not
            // stop the others from being created.
            if (!DM.ObjectExist(ObjectType.ForeignKey, "MessageCentral", "FK_MessageCentral_User_ID")) 
            { 
                DM.CreateForeignKey("MessageCentral", "FK_MessageCentral_User_ID"); 
            }
            if (!DM.ObjectExist(ObjectType.ForeignKey, "MessageCentral", "FK_MessageCentral_Business_ID")) 
            { 
                DM.CreateForeignKey("MessageCentral", "FK_MessageCentral_Business_ID"); 
            }
            if (!DM.ObjectExist(ObjectType.ForeignKey, "MessageCentral", "FK_MessageCentral_Employee_ID")) 
            { 
                DM.CreateForeignKey("MessageCentral", "FK_MessageCentral_Employee_ID"); 
            }
            if (!DM.ObjectExist(ObjectType.ForeignKey, "MessageCentral", "FK_MessageCentral_Customer_ID")) 
            {
                DM.CreateForeignKey("MessageCentral", "FK_MessageCentral_Customer_ID");          
            } 

        }

        // Obsolete 
        [OpusDB(1847, OpusAppVer.Opus70, 1847, OPUS.Main.OpusBuild.General)]
        public void Update1847()
        {
        }

        [OpusDB(1848, OpusAppVer.Opus70, 1848, OPUS.Main.OpusBuild.General)]
        public void Update1848()
        {
            // Fix economy pivot query
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\" " +
                "SELECT * FROM PivotEconomy " +
                "WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null' " +
                " WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");

            // Fix dental pivot query
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\"  " +
                "SELECT * FROM PivotDental " +
                "WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null' " +
                "WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");

            // Fix booking pivot query
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\" " +
                "SELECT * FROM PivotBooking " +
                "WHERE BookingStart Between @StartDate AND @Enddate or @StartDate is null' " +
                " WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");

            // Fix all setting values in atabase (Patient pivot) - after fix of patient query
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotPatient_SE() + "' WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' "); //English
            // The XML returned by each Staticvalues method is placed between single quotes as it
            // is, so it must contain no apostrophe for the statement to parse. These three rows
            // are the same ones whose queries were rewritten above.
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotEconomy_SE() + "' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' "); //English
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotDental_SE() + "' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' "); //English
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotBooking_SE() + "' WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' "); //English

        }

        [OpusDB(1849, OpusAppVer.Opus70, 1849, OPUS.Main.OpusBuild.General)]
        public void Update1849()
        {
            //Lengthen all fields that should be MAX (API might send large response files as Base64 format)
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "MessageBase64"))
            {
                // Creates the column when absent and otherwise passes opVarchar, 0 and true to
                // UpdateField, which differs from Update1839 only in the last argument.
                DM.CreateField("MessageCentral", "MessageBase64");
            }
            else
            {
                DM.UpdateField("MessageCentral", "MessageBase64", FieldType.opVarchar, 0, true);
            }
        }

        [OpusDB(1850, OpusAppVer.Opus70, 1850, OPUS.Main.OpusBuild.General)]
        public void Update1850()
        {
            // A single resource string supplies both values: its left part becomes Name and its
            // right part becomes Description. The ?? fallback turns a null part into an empty
            // string. Apostrophes are doubled so that each part fits inside its single-quoted
            // literal; for example, a part reading A's is written as 'A''s'.
            this.MSSQLDM.ExecuteSQL(string.Format(@"UPDATE PermissionEntity SET Name = '{0}', Description = '{1}' WHERE PermissionEntityID = 76", 
                (OPUS.General.Functions.GetLeftText(OPUS.DataAccess.Properties.Resources.strEconomy_TransferBusinessEconomics) ?? string.Empty).Replace("'", "''"),
                (OPUS.General.Functions.GetRightText(OPUS.DataAccess.Properties.Resources.strEconomy_TransferBusinessEconomics) ?? string.Empty).Replace("'", "''"))); //English
        }

        [OpusDB(1851, OpusAppVer.Opus70, 1851, OPUS.Main.OpusBuild.General)]
        public void Update1851()
        {
            // Same call as Update1822, repeated here under OpusAppVer.Opus70.
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(1852, OpusAppVer.Opus71, 1852, OPUS.Main.OpusBuild.General)]
        public void Update1852()
        {
            // Same call again, this time under OpusAppVer.Opus71.
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(1853, OpusAppVer.Opus70, 1853, OPUS.Main.OpusBuild.General)]
        public void Update1853()
        {
            //Delete fields RemittanceAckDeadline and RemittanceResponseDeadline and adding one for both, RemittanceDeadline
            if (DM.ObjectExist(ObjectType.Column, "MessageCentral", "RemittanceAckDeadline")) 
            { 
                // The two old columns are deleted before the new one is added, and no data is
                // copied from them into RemittanceDeadline, so any values they held are lost.
                DM.DeleteField("MessageCentral", "RemittanceAckDeadline");
            }
            if (DM.ObjectExist(ObjectType.Column, "MessageCentral", "RemittanceResponseDeadline"))
            {
                DM.DeleteField("MessageCentral", "RemittanceResponseDeadline");
            }
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "RemittanceDeadline"))
            {
                // Added only when absent, so a rerun after the deletions above leaves the existing
                // RemittanceDeadline column as it is.
                DM.CreateField("MessageCentral", "RemittanceDeadline");
            }
        }

    }
}
