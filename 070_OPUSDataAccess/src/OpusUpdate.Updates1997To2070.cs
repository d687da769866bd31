/*
 * Holds the database upgrade steps of OpusUpdate, one public method per step, each tagged with an
 * OpusDB attribute whose first and third arguments repeat the number in the method name. Many
 * steps pass table, column, view, function and procedure names to DM methods, with table and
 * column calls wrapped in an if on the negation of DM.ObjectExist and view and procedure calls
 * made without such a test. Steps that need raw SQL build T-SQL text and hand it to
 * MSSQLDM.ExecuteSQL. Update1997 is the most involved: it replaces an insert trigger, reformats
 * BaseBookingObject.Description, backs it up into a new column and writes dbo.Encryptstring output
 * back, guarding its column-dependent parts so a second run leaves the backup alone. Several steps
 * have empty bodies.
 */
using System;
using OPUS.BusinessLogic;
using OPUS.General;
using OPUS.Main;
using System.Text;
using System.Windows.Forms;
using Microsoft.SqlServer.Management.Smo;

namespace OPUS.DataAccess {
#region OpusUpdate

    internal partial class OpusUpdate {

        
        #region OpusUpdate Functions

        /// <summary>
        /// Rewrites BaseBookingObject.Description through dbo.Encryptstring with the database
        /// password and makes every later insert add a row to lnkBaseBookingUserApplication. Order
        /// matters: replace the trigger, reformat descriptions, add OldDescription, copy the
        /// formatted text into it, then encrypt rows still equal to their copy. Reformatting runs
        /// only while OldDescription is missing and the copy only while no row has one filled, so a
        /// rerun repeats just the trigger replacement and the filtered encryption.
        /// </summary>
        [OpusDB(1997, OpusAppVer.Opus71, 1997, OPUS.Main.OpusBuild.General)]
        public void Update1997() {

            // The link table is the target of the trigger built below, so it is handled before the
            // trigger SQL is executed.
            if (!DM.ObjectExist(ObjectType.Table, "lnkBaseBookingUserApplication", "lnkBaseBookingUserApplication")) {
                DM.CreateTable("lnkBaseBookingUserApplication");
            }

            // dbo.Encryptstring is called both by the trigger body and by the final UPDATE of this
            // method, so it is handled ahead of all of that SQL.
            if (!DM.ObjectExist(ObjectType.Function, "Encryptstring", "Encryptstring")) {
                DM.CreateFunction("Encryptstring");
            }

            // dbo.Decryptstring is called inside the trigger body, so it has to be handled before
            // CREATE TRIGGER runs.
            if (!DM.ObjectExist(ObjectType.Function, "Decryptstring", "Decryptstring")) {
                DM.CreateFunction("Decryptstring");
            }

            #region SQL

            // Drops the trigger for create booking history
            StringBuilder dropTriggerSQL = new StringBuilder();
            // Looks the trigger up in sys.triggers by object_id, so the DROP only runs when the
            // trigger is there and the statement also succeeds on a database that never had it.
            dropTriggerSQL.Append("IF EXISTS (SELECT * \n"                                                      );
            dropTriggerSQL.Append("           FROM   sys.triggers \n"                                           );
            dropTriggerSQL.Append("           WHERE  object_id = Object_id(N'[dbo].[AfterInsertTriggerBaseBookingObject]')) \n");
            dropTriggerSQL.Append("  DROP TRIGGER [dbo].[AfterInsertTriggerBaseBookingObject]");
            
            // Recreate the trigger for create booking history with encrypted data 
            LoginInfo loginInfo = new LoginInfo();
            // A null password becomes an empty string, and each single quote is doubled so the
            // value stays inside the '...' literals it is pasted into; a password a'b is written
            // into the SQL as 'a''b'.
            string dbPassword = (loginInfo.DbPassword ?? string.Empty).Replace("'", "''");
            StringBuilder createTriggerSQL = new StringBuilder();
            createTriggerSQL.Append(" \n"                                                                                                                                                                                                                                               );
            // CREATE TRIGGER must be the only statement in its T-SQL batch, which is why this text
            // is kept apart from the DROP string and sent in its own ExecuteSQL call.
            createTriggerSQL.Append("CREATE TRIGGER AfterInsertTriggerBaseBookingObject \n"                                                                                                                                                                                             );
            createTriggerSQL.Append("ON BaseBookingObject \n"                                                                                                                                                                                                                           );
            // WITH ENCRYPTION stops the trigger text, which contains the password literal, from
            // being read back as plain text from the catalog views.
            createTriggerSQL.Append("WITH ENCRYPTION \n"                                                                                                                                                                                                                                );
            // Fires only on INSERT, so the UPDATE statements later in this method that rewrite
            // Description add no link rows.
            createTriggerSQL.Append("AFTER INSERT \n"                                                                                                                                                                                                                                   );
            createTriggerSQL.Append("AS \n"                                                                                                                                                                                                                                             );
            createTriggerSQL.Append("  BEGIN \n"                                                                                                                                                                                                                                        );
            createTriggerSQL.Append("      INSERT INTO [lnkBaseBookingUserApplication] \n"                                                                                                                                                                                          );
            createTriggerSQL.Append("                  ([BaseBooking_ID], \n"                                                                                                                                                                                                       );
            createTriggerSQL.Append("                   [Information]) \n"                                                                                                                                                                                                          );
            // The SELECT runs over the whole Inserted set, so a multi-row INSERT into
            // BaseBookingObject yields one link row per inserted booking, keyed by BaseBookingID.
            createTriggerSQL.Append("      SELECT [BaseBookingID], \n"                                                                                                                                                                                                              );
            // Builds 'I;' + the value dbo.Decryptstring returns for Description + ';' +
            // SYSTEM_USER + ';' + APP_NAME() and passes it to dbo.Encryptstring with a fixed
            // second argument rather than the password; for text Test, login sa and application
            // App the input is I;Test;sa;App. With the default CONCAT_NULL_YIELDS_NULL setting, a
            // NULL from any part, such as a NULL Description, makes the whole input NULL.
            createTriggerSQL.Append("             dbo.Encryptstring('I;' + dbo.Decryptstring(Description, '" + dbPassword + "') + ';' + SYSTEM_USER + ';' + App_name(), '<ENCRYPTION_KEY>') \n");
            createTriggerSQL.Append("      FROM   Inserted \n"                                                                                                                                                                                                                      );
            createTriggerSQL.Append("  END "                                                                                                                                                                                                                                           );

            // Drops and recreates the trigger before altering the table
            MSSQLDM.ExecuteSQL(dropTriggerSQL.ToString());
            // The new trigger body reads Description through dbo.Decryptstring with the same
            // password the final UPDATE below encrypts with, so it matches the stored form this
            // method leaves behind.
            MSSQLDM.ExecuteSQL(createTriggerSQL.ToString());

            // Formats the description
            StringBuilder formatDescrSQL = new StringBuilder();
            // The whole formatting block runs only while OldDescription is missing; that column is
            // added by a later step, so once it exists a rerun does not reformat text that has
            // already been backed up and encrypted.
            formatDescrSQL.Append("IF COL_LENGTH('BaseBookingObject', 'OldDescription') IS NULL \nBEGIN \n");
            formatDescrSQL.Append("UPDATE BaseBookingObject \n"                                     );
            // Puts a CR before each LF that precedes a · line and cuts the result to 300
            // characters; 'a' LF '·b' becomes 'a' CR LF '·b'. Text that already had CR LF there
            // becomes CR CR LF, which the CR-pair collapse below turns back into CR LF.
            formatDescrSQL.Append("SET    Description = Substring(Replace(Description, Char(10) + '·', Char(13) + Char(10) + '·'), 1, 300);"                                   );
            formatDescrSQL.Append("UPDATE BaseBookingObject \n"                                     );
            // Same step for lines starting with *, and below for + and /; each pass truncates to
            // 300 characters again, so the CRs added here never push a description past that
            // length.
            formatDescrSQL.Append("SET    Description = Substring(Replace(Description, Char(10) + '*', Char(13) + Char(10) + '*'), 1, 300);"                                   );
            formatDescrSQL.Append("UPDATE BaseBookingObject \n"                                     );
            formatDescrSQL.Append("SET    Description = Substring(Replace(Description, Char(10) + '+', Char(13) + Char(10) + '+'), 1, 300);"                                   );
            formatDescrSQL.Append("UPDATE BaseBookingObject \n"                                     );
            formatDescrSQL.Append("SET    Description = Substring(Replace(Description, Char(10) + '/', Char(13) + Char(10) + '/'), 1, 300);"                                   );
            formatDescrSQL.Append("UPDATE BaseBookingObject \n"                                     );
            // Collapses LF LF pairs into one LF. REPLACE makes a single non-overlapping pass, so
            // three LFs in a row become two, not one.
            formatDescrSQL.Append("SET    Description = Replace(Description, Char(10) + Char(10), Char(10));"                           );
            formatDescrSQL.Append("UPDATE BaseBookingObject \n"                                     );
            // Same single pass for CR pairs, which also repairs the CR CR LF produced when a
            // marked line already followed a CR LF.
            formatDescrSQL.Append("SET    Description = Replace(Description, Char(13) + Char(13), Char(13));"                           );
            formatDescrSQL.Append("UPDATE BaseBookingObject \n"                                     );
            // SUBSTRING starting at position 0 with length LEN returns LEN - 1 characters, so this
            // drops the last character; 'ab' LF has LEN 3 and becomes 'ab'. LEN ignores trailing
            // spaces, so for 'ab' LF followed by a space the LF is found at position LEN and both
            // it and the space are cut.
            formatDescrSQL.Append("SET    Description = Substring(Description, 0, Len(Description)) \n" );
            // Only a bare trailing LF is removed; a CR LF ending is kept. For a Description that
            // is a single LF, the character before it is an empty string, ASCII returns NULL, the
            // NOT test is unknown and the row is left unchanged.
            formatDescrSQL.Append("WHERE  Ascii(Substring(Description, Len(Description), 1)) = 10 \n" );
            formatDescrSQL.Append("       AND NOT Ascii(Substring(Description, Len(Description) - 1, 1)) = 13 ");
            formatDescrSQL.Append(" \nEND ");
            

            // Adds a table field for the old description
            StringBuilder alterTableSQL = new StringBuilder();
            // Adds OldDescription as a nullable VARCHAR(300) only when COL_LENGTH reports it
            // missing; 300 matches the truncation length used in the formatting block, so each
            // formatted value fits.
            alterTableSQL.Append("IF COL_LENGTH('BaseBookingObject', 'OldDescription') IS NULL \n");
            alterTableSQL.Append("ALTER TABLE BaseBookingObject \n"   );
            // This ALTER is sent in its own call before the copy, because T-SQL resolves column
            // names when a batch is compiled and a batch naming OldDescription fails if the column
            // does not exist yet.
            alterTableSQL.Append("  ADD OldDescription VARCHAR(300)" );

            // Updates the new created table field with values from the old table field
            StringBuilder updateTableSQL = new StringBuilder();
            updateTableSQL.Append(" \n"                    );
            // The copy runs only while no row has a non-null OldDescription, so a rerun does not
            // overwrite the backup with the text the final UPDATE wrote; on an empty table the
            // UPDATE touches no rows.
            updateTableSQL.Append("IF NOT EXISTS (SELECT * FROM BaseBookingObject WHERE OldDescription IS NOT NULL) \n");
            updateTableSQL.Append("UPDATE BaseBookingObject \n" );
            updateTableSQL.Append("SET    OldDescription = Description" );
            
            // Encrypts the description field data
            StringBuilder updateTableEncryptedSQL = new StringBuilder();
            updateTableEncryptedSQL.Append(" \n"                                                        );
            updateTableEncryptedSQL.Append("UPDATE BaseBookingObject \n"                                );
            // Uses the same quote-doubled password that the trigger passes to dbo.Decryptstring,
            // so descriptions written here and those the trigger reads go through the same
            // password.
            updateTableEncryptedSQL.Append("SET    Description = dbo.Encryptstring(Description, '" + dbPassword + "') \n" );
            // A row qualifies while its Description still equals the backup. The explicit IS NULL
            // is needed because NULL = NULL is not true in SQL, so NULL descriptions would never
            // be picked by the equality alone.
            updateTableEncryptedSQL.Append("WHERE  Description = OldDescription OR Description IS NULL " );


            #endregion

            // Swapping the first two calls would make the formatting guard see OldDescription on
            // the very first run and skip. Because formatting comes before the copy, the backup
            // holds the formatted text, not the raw text.
            MSSQLDM.ExecuteSQL(formatDescrSQL.ToString());
            MSSQLDM.ExecuteSQL(alterTableSQL.ToString());
            MSSQLDM.ExecuteSQL(updateTableSQL.ToString());
            MSSQLDM.ExecuteSQL(updateTableEncryptedSQL.ToString());
            
        }


        /// <summary>
        /// CountryCode is added to NoPatientActor only inside the negated DM.ObjectExist test,
        /// while the Patient view and the two patient procedures are passed to DM on every run.
        /// </summary>
        [OpusDB(1998, OpusAppVer.Opus71, 1998, OPUS.Main.OpusBuild.General)]
        public void Update1998() {
            // CountryCode to PatientActor
            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "CountryCode")) {
                DM.CreateField("NoPatientActor", "CountryCode");
            }
            // Called after the field step, so the view and procedures are handled once CountryCode
            // is in place.
            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientNo");
            DM.CreateSP("UpdatePatientNo");
        }

        /// <summary>
        /// The table step comes first and the named conversion follows, so kjoBehAvtaleTermin is
        /// present, whether new or already there, when the conversion is started.
        /// </summary>
        [OpusDB(1999, OpusAppVer.Opus71, 1999, OPUS.Main.OpusBuild.General)]
        public void Update1999() {
            // Add new table to Model
            if (!DM.ObjectExist(ObjectType.Table, "kjoBehAvtaleTermin", "kjoBehAvtaleTermin")) {
                DM.CreateTable("kjoBehAvtaleTermin");
            }

            //Migrera kjobehandling avtale
            DM.RunConvert("Convert7100kjoBehAvtale");
        }

        /// <summary>
        /// Passes new opVarchar lengths of 6, 6 and 10 for three columns to DM.UpdateField, then
        /// passes fourteen insert and update procedure names for users, patients, employees,
        /// enterprises, businesses, guardians and customers to DM.CreateSP.
        /// </summary>
        [OpusDB(2000, OpusAppVer.Opus71, 2000, OPUS.Main.OpusBuild.General)]
        public void Update2000() {
            //Update DK Account Number to Six
            DM.UpdateField("User", "ShortName", FieldType.opVarchar, 6);
            //Update DK Initials
            DM.UpdateField("MainActor", "Initials", FieldType.opVarchar, 6);
            //Update DK Postbox
            DM.UpdateField("PatientActor", "BoxNo", FieldType.opVarchar, 10);
            //Update SP
            DM.CreateSP("InsertUser");
            // The procedure calls follow the field length calls, so they run after the new lengths
            // have been passed.
            DM.CreateSP("UpdateUser");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("UpdateEnterprise");
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
        }

        /// <summary>
        /// Passes the Setting entry of DM.DB.PreDefinedDataTables, the int value of a SettingType
        /// member and true to DM.UpdatePreDefValue; the later Setting steps repeat this pattern
        /// with other members.
        /// </summary>
        [OpusDB(2001, OpusAppVer.Opus71, 2001, OPUS.Main.OpusBuild.General)]
        public void Update2001() {
            //Add new Settings value
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                                    (int)SettingType.SpinningPic, true);
        }

        /// <summary>
        /// Same Setting pattern for SettingType.TimeLogType.
        /// </summary>
        [OpusDB(2002, OpusAppVer.Opus71, 2002, OPUS.Main.OpusBuild.General)]
        public void Update2002() {
            //Add new Settings value
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                                    (int)SettingType.TimeLogType, true);
        }

        /// <summary>
        /// Guarded like the other table steps, so a rerun where DynamicPrintouts is present makes
        /// no call.
        /// </summary>
        [OpusDB(2003, OpusAppVer.Opus71, 2003, OPUS.Main.OpusBuild.General)]
        public void Update2003() {
            //Add new table for dynamic printouts
            if (!DM.ObjectExist(ObjectType.Table, "DynamicPrintouts", "DynamicPrintouts")) {
                DM.CreateTable("DynamicPrintouts");
            }
        }

        /// <summary>
        /// SetTime is passed to CreateFunction without an existence test, before the two
        /// procedures.
        /// </summary>
        [OpusDB(2004, OpusAppVer.Opus71, 2004, OPUS.Main.OpusBuild.General)]
        public void Update2004() {
            //Update goAvbeidVenteperiode
            DM.CreateFunction("SetTime");
            DM.CreateSP("SelectMainDataControlFiller");
            DM.CreateSP("SearchFreeWorkPeriods");
        }

        /// <summary>
        /// Tagged Opus70, unlike its Opus71 neighbours. Entity members are passed through
        /// GetHashCode; for an enum whose underlying type is int this is the same number the (int)
        /// cast gives in the Setting steps.
        /// </summary>
        [OpusDB(2005, OpusAppVer.Opus70, 2005, OPUS.Main.OpusBuild.General)]
        public void Update2005() {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.PhoneMessage.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.MessageReceiver.GetHashCode(), true);
        }

        /// <summary>
        /// Passes SearchFreeWorkPeriods again, as Update2004 did; Update2016 does so once more.
        /// </summary>
        [OpusDB(2006, OpusAppVer.Opus71, 2006, OPUS.Main.OpusBuild.General)]
        public void Update2006() {
            DM.CreateSP("SearchFreeWorkPeriods");
        }

        /// <summary>
        /// Each column has its own guard, so a table that has only one of them still gets the
        /// other; the two procedures are passed on every run.
        /// </summary>
        [OpusDB(2007, OpusAppVer.Opus71, 2007, OPUS.Main.OpusBuild.General)]
        public void Update2007() {
            if (!DM.ObjectExist(ObjectType.Column, "Health", "GeneralPractitionerName")) {
                DM.CreateField("Health", "GeneralPractitionerName");
            }
            
            if (!DM.ObjectExist(ObjectType.Column, "Health", "GeneralPractitionerHPR")) {
                DM.CreateField("Health", "GeneralPractitionerHPR");
            }
            
            DM.CreateSP("InsertHealth");
            DM.CreateSP("UpdateHealth");
        }

        /// <summary>
        /// Empty body, tagged Opus70.
        /// </summary>
        [OpusDB(2008, OpusAppVer.Opus70, 2008, OPUS.Main.OpusBuild.General)]
        public void Update2008() {
        }

        /// <summary>
        /// Rows are copied into CountyActor only in the branch that creates the table, so the
        /// INSERT from MainActor runs at most once per table creation and cannot duplicate ActorIDs
        /// on a rerun.
        /// </summary>
        [OpusDB(2009, OpusAppVer.Opus71, 2009, OPUS.Main.OpusBuild.General)]
        public void Update2009() {

            //Add new entity county
            if (!DM.ObjectExist(ObjectType.Table, "CountyActor", "CountyActor")) {
                DM.CreateTable("CountyActor");

                // Move all counties from mainActor to CountyActor
                StringBuilder countyActorSQL = new StringBuilder();
                // Copies ActorID only for MainActor rows whose ActorType is -7.
                countyActorSQL.Append("INSERT INTO CountyActor \n"  );
                countyActorSQL.Append("            (ActorID) \n"    );
                countyActorSQL.Append("SELECT ActorID \n"           );
                countyActorSQL.Append("FROM   MainActor \n"         );
                countyActorSQL.Append("WHERE  ActorType = -7 "      );

                MSSQLDM.ExecuteSQL(countyActorSQL.ToString());
            }

            //Add new entity section
            if (!DM.ObjectExist(ObjectType.Table, "SectionActor", "SectionActor")) {
                DM.CreateTable("SectionActor");
            }

            // PatientActor has new properties that need to be added to table
            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "County_ID")) {
                // Each of the three PatientActor columns is guarded separately; the customer
                // procedures are passed after all three, on every run.
                DM.CreateField("PatientActor", "County_ID");
            }

            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "Home_ID")) {
                DM.CreateField("PatientActor", "Home_ID");
            }

            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "Section_ID")) {
                DM.CreateField("PatientActor", "Section_ID");
            }

            DM.CreateSP("SelectCustomer");
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
        }

        /// <summary>
        /// The BPatient view is passed before the two patient procedures.
        /// </summary>
        [OpusDB(2010, OpusAppVer.Opus71, 2010, OPUS.Main.OpusBuild.General)]
        public void Update2010() {
            DM.CreateView("BPatient");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");
        }

        /// <summary>
        /// Mixes a Setting value, passed with an (int) cast, and a PermissionEntity value, passed
        /// through GetHashCode, in one step.
        /// </summary>
        [OpusDB(2011, OpusAppVer.Opus70, 2011, OPUS.Main.OpusBuild.General)]
        public void Update2011() {
            //Add new Settings value
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                                    (int)SettingType.UseCheckConnectionThread, true);

            //Add new permission values
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                                    Entity.BaseBookingObjectFilePackage.GetHashCode(), true);

        }

        /// <summary>
        /// Two PermissionEntity entries, GeneralCard and GlobalSearch, passed through GetHashCode.
        /// </summary>
        [OpusDB(2012, OpusAppVer.Opus71, 2012, OPUS.Main.OpusBuild.General)]
        public void Update2012()
        {
            //Add new Entities
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                                    Entity.GeneralCard.GetHashCode(), true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                                    Entity.GlobalSearch.GetHashCode(), true);
        }
        
        /// <summary>
        /// Same Setting pattern for SettingType.PrintIDLabelAfterSave.
        /// </summary>
        [OpusDB(2013, OpusAppVer.Opus71, 2013, OPUS.Main.OpusBuild.General)]
        public void Update2013()
        {
            //Add new Setting for printIDLabelAfterSave
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                                    (int)SettingType.PrintIDLabelAfterSave, true);
        }

        /// <summary>
        /// Passes the PivotBooking view first, then rewrites the PivotGridReportSource row with the
        /// fixed GUID: its command sets the session language and selects from that view, and its
        /// column mapping is filled from Staticvalues.PivotBooking_NO().
        /// </summary>
        [OpusDB(2014, OpusAppVer.Opus70, 2014, OPUS.Main.OpusBuild.General)]
        public void Update2014()
        {
            DM.CreateView("PivotBooking");
            // BETWEEN @StartDate AND @Enddate is inclusive at both ends, and the OR @StartDate is
            // null branch makes a NULL start date return every row.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\" SELECT * FROM PivotBooking WHERE BookingStart Between @StartDate AND @Enddate or @StartDate is null'  WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotBooking_NO() + "' WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");
        }

        /// <summary>
        /// Three fixed updates for one price list, each setting Rate and Amount to the same number,
        /// 16, 68 and 415, for a different Insurance_GUID; rows that do not match are left alone
        /// and none are inserted.
        /// </summary>
        [OpusDB(2015, OpusAppVer.Opus70, 2015, OPUS.Main.OpusBuild.General)]
        public void Update2015()
        {
            MSSQLDM.ExecuteSQL("UPDATE InsuranceRatesNo SET Rate = 16, Amount = 16 WHERE (PriceList_GUID = '51111B6F-9BE1-4C75-A3AA-8B0EE45FFCDF') AND (Insurance_GUID = 'B6DDC984-5A24-43FA-A0DA-99F1F33D7832') ");
            MSSQLDM.ExecuteSQL("UPDATE InsuranceRatesNo SET Rate = 68, Amount = 68 WHERE (PriceList_GUID = '51111B6F-9BE1-4C75-A3AA-8B0EE45FFCDF') AND (Insurance_GUID = 'BF0D3E86-9D8E-49A7-B772-4DB62233B378') ");
            MSSQLDM.ExecuteSQL("UPDATE InsuranceRatesNo SET Rate = 415, Amount = 415  WHERE (PriceList_GUID = '51111B6F-9BE1-4C75-A3AA-8B0EE45FFCDF') AND (Insurance_GUID = '73E6C9D4-F74A-457F-BBA0-A2E4A093FA96') ");
        }

        /// <summary>
        /// Passes SearchFreeWorkPeriods once more, as Update2004 and Update2006 did.
        /// </summary>
        [OpusDB(2016, OpusAppVer.Opus71, 2016, OPUS.Main.OpusBuild.General)]
        public void Update2016()
        {
            //Update goAvbeidVenteperiode
            DM.CreateSP("SearchFreeWorkPeriods");
        }

        /// <summary>
        /// CountyInvoice, guarded like the other tables.
        /// </summary>
        [OpusDB(2017, OpusAppVer.Opus71, 2017, OPUS.Main.OpusBuild.General)]

        public void Update2017() {
            //Add new table for county invoices
            if (!DM.ObjectExist(ObjectType.Table, "CountyInvoice", "CountyInvoice")) {
                DM.CreateTable("CountyInvoice");
            }
        }

        /// <summary>
        /// A PermissionEntityGroup entry passed with an (int) cast comes first, then two
        /// PermissionEntity entries passed through GetHashCode.
        /// </summary>
        [OpusDB(2018, OpusAppVer.Opus71, 2018, OPUS.Main.OpusBuild.General)]

        public void Update2018() {
            //Add new permissions
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"],
                                    (int)EntityGroup.PatientInfo, true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                                    Entity.PatientNoBatch.GetHashCode(), true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                                    Entity.PatientNoBatch_Canceled.GetHashCode(), true);
        }


        /// <summary>
        /// Passes length 300 plus a trailing false to DM.UpdateField, unlike the four-argument
        /// calls in Update2000.
        /// </summary>
        [OpusDB(2020, OpusAppVer.Opus71, 2020, OPUS.Main.OpusBuild.General)]
        public void Update2020()
        {
            DM.UpdateField("HealthField", "FieldName", FieldType.opVarchar, 300, false);
        }

        /// <summary>
        /// Single PermissionEntity entry, PatientNoPrint.
        /// </summary>
        [OpusDB(2022, OpusAppVer.Opus71, 2022, OPUS.Main.OpusBuild.General)]
        public void Update2022() {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                                    Entity.PatientNoPrint.GetHashCode(), true);
        }

        /// <summary>
        /// Passes only InsertBookingHistory to DM.CreateSP.
        /// </summary>
        [OpusDB(2023, OpusAppVer.Opus71, 2023, OPUS.Main.OpusBuild.General)]
        public void Update2023() {
            DM.CreateSP("InsertBookingHistory");
        }

        /// <summary>
        /// Empty body, tagged Opus70.
        /// </summary>
        [OpusDB(2024, OpusAppVer.Opus70, 2024, OPUS.Main.OpusBuild.General)]
        public void Update2024()
        {
        }

        /// <summary>
        /// Same Setting pattern for SettingType.InvoiceComponentCheck.
        /// </summary>
        [OpusDB(2025, OpusAppVer.Opus71, 2025, OPUS.Main.OpusBuild.General)]  

        public void Update2025() {
            //Add new Settings value
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                                    (int)SettingType.InvoiceComponentCheck, true);
        }

        /// <summary>
        /// Both permission entries are passed before the tables, and each table has its own guard,
        /// so one can be added when the other already exists.
        /// </summary>
        [OpusDB(2026, OpusAppVer.Opus71, 2026, OPUS.Main.OpusBuild.General)]
        public void Update2026()
        {
            //Add new permissions
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                                    Entity.DiscountGroupTypeMaintenance.GetHashCode(), true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                                    Entity.DiscountGroupMaintenance.GetHashCode(), true);

            //Add new tables
            if (!DM.ObjectExist(ObjectType.Table, "DiscountGroup", "DiscountGroup")) {
                DM.CreateTable("DiscountGroup");
            }

            if (!DM.ObjectExist(ObjectType.Table, "lnkDiscountGroupPatientActor", "lnkDiscountGroupPatientActor")) {
                DM.CreateTable("lnkDiscountGroupPatientActor");
            }
        }

        /// <summary>
        /// Passes only DeleteBookingModel to DM.CreateSP.
        /// </summary>
        [OpusDB(2027, OpusAppVer.Opus71, 2027, OPUS.Main.OpusBuild.General)]
        public void Update2027() {
            DM.CreateSP("DeleteBookingModel");
        }

        /// <summary>
        /// Same Setting pattern for SettingType.UsePEMessage.
        /// </summary>
        [OpusDB(2028, OpusAppVer.Opus71, 2028, OPUS.Main.OpusBuild.General)]

        public void Update2028() {
            //Add new Settings value
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                                    (int)SettingType.UsePEMessage, true);
        }

        /// <summary>
        /// Seven NoNAV0807 columns, each behind its own guard, so a partly updated table only gets
        /// the columns it lacks.
        /// </summary>
        [OpusDB(2029, OpusAppVer.Opus70, 2029, OPUS.Main.OpusBuild.General)]
        public void Update2029()
        {
            if (!DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_6_4_1")) {
                DM.CreateField("NoNAV0807", "Field_6_4_1");
            }

            if (!DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_6_4_2")) {
                DM.CreateField("NoNAV0807", "Field_6_4_2");
            }

            if (!DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_6_5_1")) {
                DM.CreateField("NoNAV0807", "Field_6_5_1");
            }

            if (!DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_6_5_2")) {
                DM.CreateField("NoNAV0807", "Field_6_5_2");
            }

            if (!DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_6_6_1")) {
                DM.CreateField("NoNAV0807", "Field_6_6_1");
            }

            if (!DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_6_6_2")) {
                DM.CreateField("NoNAV0807", "Field_6_6_2");
            }

            if (!DM.ObjectExist(ObjectType.Column, "NoNAV0807", "Field_6_6_3")) {
                DM.CreateField("NoNAV0807", "Field_6_6_3");
            }
        }

        /// <summary>
        /// RequireSSL on EmailSetting, guarded.
        /// </summary>
        [OpusDB(2030, OpusAppVer.Opus71, 2030, OPUS.Main.OpusBuild.General)]
        public void Update2030() {

            if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "RequireSSL")) {
                DM.CreateField("EmailSetting", "RequireSSL");
            }
        }

        /// <summary>
        /// REPLACE makes one pass over each SMSText.Text, so 'a' followed by two spaces and '.'
        /// becomes 'a .' with one space left; with no WHERE clause every row is updated, whether or
        /// not it held the pair.
        /// </summary>
        [OpusDB(2031, OpusAppVer.Opus70, 2031, OPUS.Main.OpusBuild.General)]
        public void Update2031() {

            //Remove space before a dot
            MSSQLDM.ExecuteSQL("UPDATE SMSText SET Text = REPLACE(Text, ' .', '.')");
        }

        /// <summary>
        /// Empty body, tagged Opus70.
        /// </summary>
        [OpusDB(2032, OpusAppVer.Opus70, 2032, OPUS.Main.OpusBuild.General)]
        public void Update2032()
        {

        }

        /// <summary>
        /// Passes InsertPatient and UpdatePatient again, as Update2000 and Update2010 did.
        /// </summary>
        [OpusDB(2033, OpusAppVer.Opus71, 2033, OPUS.Main.OpusBuild.General)]
        public void Update2033() {

            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");  
        }

        /// <summary>
        /// Empty bodies from here through Update2037; 2035 and 2037 are tagged Opus70.
        /// </summary>
        [OpusDB(2034, OpusAppVer.Opus71, 2034, OPUS.Main.OpusBuild.General)]
        public void Update2034() {
        }

        [OpusDB(2035, OpusAppVer.Opus70, 2035, OPUS.Main.OpusBuild.General)]
        public void Update2035() {

        }

        [OpusDB(2036, OpusAppVer.Opus71, 2036, OPUS.Main.OpusBuild.General)]
        public void Update2036() {

        }

        [OpusDB(2037, OpusAppVer.Opus70, 2037, OPUS.Main.OpusBuild.General)]
        public void Update2037() {

        }

        /// <summary>
        /// Two PermissionEntity entries, EditPatientInExam and SelectEditPatientInExam, passed
        /// through GetHashCode.
        /// </summary>
        [OpusDB(2038, OpusAppVer.Opus71, 2038, OPUS.Main.OpusBuild.General)]
        public void Update2038() {
            //Add new permissions
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                    Entity.EditPatientInExam.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                                    Entity.SelectEditPatientInExam.GetHashCode(), true);
        }

        [OpusDB(2039, OpusAppVer.Opus71, 2039, OPUS.Main.OpusBuild.General)]
        public void Update2039() {
            
        }

        /// <summary>
        /// Wraps the negated DM.ObjectExist test and DM.CreateField in a local delegate so every
        /// column below gets the same guard.
        /// </summary>
        [OpusDB(2040, OpusAppVer.Opus71, 2040, OPUS.Main.OpusBuild.General)]
        public void Update2040() {
            // The anonymous method reaches DM through the enclosing instance and runs when each
            // call below is made, one column at a time in the order listed.
            Action<string, string> AddField = delegate(string tablename, string columnname) {
                if (!DM.ObjectExist(ObjectType.Column, tablename, columnname)) {
                    DM.CreateField(tablename, columnname);
                }
            };

            // Twenty-four rptFDoctorCert columns; each call is independent, so a column already
            // present is skipped and the rest are still processed.
            AddField("rptFDoctorCert", "Purpose");
            AddField("rptFDoctorCert", "PurposeOtherDescription");
            AddField("rptFDoctorCert", "Occupation");
            AddField("rptFDoctorCert", "PrimaryDiseaseCode");
            AddField("rptFDoctorCert", "OtherDisease1Code");
            AddField("rptFDoctorCert", "OtherDisease2");
            AddField("rptFDoctorCert", "OtherDisease2Code");
            AddField("rptFDoctorCert", "RehabReferredTo");
            AddField("rptFDoctorCert", "RemainingCapacity");
            AddField("rptFDoctorCert", "FurtherWorkPossibilities");
            AddField("rptFDoctorCert", "AdditionalInfoAttached");
            AddField("rptFDoctorCert", "ConcernAccidentWork");
            AddField("rptFDoctorCert", "ConcernAccidentSpareTime");
            AddField("rptFDoctorCert", "ConcernAccidentTraffic");
            AddField("rptFDoctorCert", "ConcernAccidentOther");
            AddField("rptFDoctorCert", "ConcernOccupationalDisease");
            AddField("rptFDoctorCert", "ConcernOccupationalDiseaseDescription");
            AddField("rptFDoctorCert", "ConcernDonation");
            AddField("rptFDoctorCert", "ConcernAccidentOtherDescription");
            AddField("rptFDoctorCert", "ConcernDonorExamDate");
            AddField("rptFDoctorCert", "ConcernDonationDate");
            AddField("rptFDoctorCert", "ConcernDonatedTissue");
            AddField("rptFDoctorCert", "IncapacityPeriodStart");
            AddField("rptFDoctorCert", "IncapacityPeriodEnd");
        }

        /// <summary>
        /// Passes InsertRecord and UpdateRecord to DM.CreateSP.
        /// </summary>
        [OpusDB(2041, OpusAppVer.Opus71, 2041, OPUS.Main.OpusBuild.General)]
        public void Update2041() {
            DM.CreateSP("InsertRecord");
            DM.CreateSP("UpdateRecord");
        }

        /// <summary>
        /// For BookingObject three index names are passed to DeleteIndex and one combined name to
        /// CreateIndex; Betaling gets the same pattern. For each table the deletes are called
        /// before the create.
        /// </summary>
        [OpusDB(2042, OpusAppVer.Opus71, 2042, OPUS.Main.OpusBuild.General)]
        public void Update2042() {
            DM.DeleteIndex("BookingObject", "IX_BookingObject_ActorID_Start");
            DM.DeleteIndex("BookingObject", "IX_BookingObject_Start");
            DM.DeleteIndex("BookingObject", "IX_BookingObject_End");
            
            DM.CreateIndex("BookingObject", "IX_BookingObject_ActorID_Start_End_Status");

            DM.DeleteIndex("Betaling", "IX_Betaling_No");
            DM.DeleteIndex("Betaling", "IX_Betaling_PurreStatus");
            DM.DeleteIndex("Betaling", "IX_Betaling_PID");
            DM.CreateIndex("Betaling", "IX_Betaling_PID_Slettet_RestBel_Dato_No_PurreStatus");
        }

        /// <summary>
        /// Tagged Opus70. Update2045 repeats the same guarded call, so whichever step runs second
        /// skips the column, and Update2045 still passes the Business view and procedures.
        /// </summary>
        [OpusDB(2043, OpusAppVer.Opus70, 2043, OPUS.Main.OpusBuild.General)]
        public void Update2043() {
            //Add NorwegianRegisteredCompany to BusinessActor table
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "NorwegianRegisteredCompany")) {
                DM.CreateField("BusinessActor", "NorwegianRegisteredCompany");
            }
        }

        [OpusDB(2044, OpusAppVer.Opus71, 2044, OPUS.Main.OpusBuild.General)]
        public void Update2044()
        {
            //Add new Settings value
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                                    (int)SettingType.OPUS7rpt1401TextDays, true);
        }

        /// <summary>
        /// Same guarded NorwegianRegisteredCompany call as Update2043.
        /// </summary>
        [OpusDB(2045, OpusAppVer.Opus71, 2045, OPUS.Main.OpusBuild.General)]
        public void Update2045() {
            //Add NorwegianRegisteredCompany to BusinessActor table
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "NorwegianRegisteredCompany")) {
                DM.CreateField("BusinessActor", "NorwegianRegisteredCompany");
            }

            // Passed on every run, after the guarded field.
            DM.CreateView("Business");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("InsertBusiness");
        }

        /// <summary>
        /// Empty bodies from here through Update2051.
        /// </summary>
        [OpusDB(2046, OpusAppVer.Opus71, 2046, OPUS.Main.OpusBuild.General)]
        public void Update2046()
        {

        }

        [OpusDB(2047, OpusAppVer.Opus71, 2047, OPUS.Main.OpusBuild.General)]
        public void Update2047()
        {

        }
        [OpusDB(2048, OpusAppVer.Opus71, 2048, OPUS.Main.OpusBuild.General)]
        public void Update2048()
        {

        }
        [OpusDB(2049, OpusAppVer.Opus71, 2049, OPUS.Main.OpusBuild.General)]
        public void Update2049()
        {

        }
        [OpusDB(2050, OpusAppVer.Opus71, 2050, OPUS.Main.OpusBuild.General)]
        public void Update2050()
        {

        }
        [OpusDB(2051, OpusAppVer.Opus71, 2051, OPUS.Main.OpusBuild.General)]
        public void Update2051()
        {

        }

        /// <summary>
        /// Priority on BookingModelObject is guarded, then the BookingModel view and four booking
        /// model procedures are passed after it on every run.
        /// </summary>
        [OpusDB(2052, OpusAppVer.Opus71, 2052, OPUS.Main.OpusBuild.General)]
        public void Update2052() {
            
            //update StoredProcedures to i use BookingModelObject.Priority

            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "Priority")) {
                DM.CreateField("BookingModelObject", "Priority");
            }
            
            // Save new view to model
            DM.CreateView("BookingModel");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
            DM.CreateSP("SelectBookingModelDynamic");
            DM.CreateSP("SelectBookingModelList");
        }

        /// <summary>
        /// Empty bodies from here through Update2056.
        /// </summary>
        [OpusDB(2053, OpusAppVer.Opus71, 2053, OPUS.Main.OpusBuild.General)]
        public void Update2053()
        {

        }

        [OpusDB(2054, OpusAppVer.Opus71, 2054, OPUS.Main.OpusBuild.General)]
        public void Update2054() {
        }
        
        [OpusDB(2055, OpusAppVer.Opus71, 2055, OPUS.Main.OpusBuild.General)]
        public void Update2055() {
        }

        [OpusDB(2056, OpusAppVer.Opus71, 2056, OPUS.Main.OpusBuild.General)]
        public void Update2056()
        {

        }

        /// <summary>
        /// Single PermissionEntity entry, UserMaintenance_CannotSellBooking.
        /// </summary>
        [OpusDB(2057, OpusAppVer.Opus71, 2057, OPUS.Main.OpusBuild.General)]
        public void Update2057()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                                    Entity.UserMaintenance_CannotSellBooking.GetHashCode(), true);
        }

        [OpusDB(2058, OpusAppVer.Opus71, 2058, OPUS.Main.OpusBuild.General)]
        public void Update2058()
        {
        }

        /// <summary>
        /// PriceType on Journal, guarded.
        /// </summary>
        [OpusDB(2059, OpusAppVer.Opus71, 2059, OPUS.Main.OpusBuild.General)]
        public void Update2059()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "PriceType")) {
                DM.CreateField("Journal", "PriceType");
            }
        }

        [OpusDB(2060, OpusAppVer.Opus71, 2060, OPUS.Main.OpusBuild.General)]
        public void Update2060()
        {
        }

        /// <summary>
        /// The foreign key is requested inside the same guard as DeletedByUser_ID, so only on the
        /// run that adds that column; DeletedDate has its own guard.
        /// </summary>
        [OpusDB(2061, OpusAppVer.Opus71, 2061, OPUS.Main.OpusBuild.General)]
        public void Update2061() {
            // Add new fields to BaseBookingObject table
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "DeletedByUser_ID")) {
                DM.CreateField("BaseBookingObject", "DeletedByUser_ID");
                DM.CreateForeignKey("BaseBookingObject", "FK_BaseBookingObject_DeletedByUser_ID");
            }

            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "DeletedDate")) {
                DM.CreateField("BaseBookingObject", "DeletedDate");
            }

            // The Booking view and UpdateBooking are passed after both column steps, on every run.
            DM.CreateView("Booking");
            DM.CreateSP("UpdateBooking");
        }

        /// <summary>
        /// Empty bodies from here through Update2070; 2062 and 2069 are tagged Opus70.
        /// </summary>
        [OpusDB(2062, OpusAppVer.Opus70, 2062, OPUS.Main.OpusBuild.General)]
        public void Update2062() {

        }

        [OpusDB(2063, OpusAppVer.Opus71, 2063, OPUS.Main.OpusBuild.General)]
        public void Update2063()
        {
        }
        [OpusDB(2064, OpusAppVer.Opus71, 2064, OPUS.Main.OpusBuild.General)]
        public void Update2064()
        {
        }
        [OpusDB(2065, OpusAppVer.Opus71, 2065, OPUS.Main.OpusBuild.General)]
        public void Update2065()
        {
        }
        [OpusDB(2066, OpusAppVer.Opus71, 2066, OPUS.Main.OpusBuild.General)]
        public void Update2066()
        {
        }
        [OpusDB(2067, OpusAppVer.Opus71, 2067, OPUS.Main.OpusBuild.General)]
        public void Update2067()
        {
        }
        [OpusDB(2068, OpusAppVer.Opus71, 2068, OPUS.Main.OpusBuild.General)]
        public void Update2068()
        {
        }
        [OpusDB(2069, OpusAppVer.Opus70, 2069, OPUS.Main.OpusBuild.General)]
        public void Update2069()
        {
        }
        [OpusDB(2070, OpusAppVer.Opus71, 2070, OPUS.Main.OpusBuild.General)]
        public void Update2070()
        {
        }

        #endregion OpusUpdate Functions

        /// <summary>
        /// Declared after the region end, out of numeric order; its attribute carries 2019. Five
        /// TreatmentCode entries are passed as StaticData.TreatmentCode values directly, with no
        /// cast or GetHashCode.
        /// </summary>
        [OpusDB(2019, OpusAppVer.Opus70, 2019, OPUS.Main.OpusBuild.General)]
        public void Update2019()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
                                    StaticData.TreatmentCode.Erstatningssak_u_fritak, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
                                    StaticData.TreatmentCode.Rußfilter, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
                                    StaticData.TreatmentCode.Foskamon, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
                                    StaticData.TreatmentCode.Uføretrygd_IUP, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
                                    StaticData.TreatmentCode.uUro_IUP, true);
        }
    }

    #endregion OpusUpdate
}
