/*
 * Database update steps 1757 to 1812 for OpusUpdate, one parameterless method per step. Each
 * method carries an OpusDB attribute whose first and third arguments repeat the step number and
 * whose second names Opus62, Opus70 or Opus71. The bodies call DM members such as ObjectExist,
 * CreateTable, CreateField, CreateView, CreateSP and UpdatePreDefValue, or pass literal T-SQL to
 * MSSQLDM.ExecuteSQL and ExecuteSQLScalar. Table and column additions are usually wrapped in
 * ObjectExist checks so a step can meet objects that are already there, while view and procedure
 * calls are repeated across steps without checks. Some steps extend objects made by earlier ones,
 * for example StudentActor from 1774 gains a column in 1776, so the numbered order matters.
 */
using System;
using Opus.Core;
using OPUS.Main;
using System.Linq;
using System.Text;
using Microsoft.SqlServer.Management.Smo;
using System.Data.SqlClient;
using Microsoft.SqlServer.Management.Common;



namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        /// <summary>
        /// The attribute gives the update number, the application version, the number again and the
        /// build; every step in this file uses OpusBuild.General.
        /// </summary>
        [OpusDB((Int16)1757, OpusAppVer.Opus70, (Int16)1757, OPUS.Main.OpusBuild.General)]
        public void Update1757()
        {
            // For a table check the second and third arguments both name the table, and for a
            // column check the third names the column. Because the checks are nested, a database
            // without ExportedInvoiceBatch is left alone, and a rerun skips the column that is
            // already present.
            if (DM.ObjectExist(ObjectType.Table, "ExportedInvoiceBatch", "ExportedInvoiceBatch"))
                if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoiceBatch", "Active")){
                    DM.CreateField("ExportedInvoiceBatch", "Active");
                }
        }


        [OpusDB((Int16)1758, OpusAppVer.Opus70, (Int16)1758, OPUS.Main.OpusBuild.General)]
        public void Update1758()
        {
            // Calls UpdatePreDefValue on the ItemCode predefined table for keys 110 to 114, each
            // with true; Update1800 repeats the calls for keys 110 to 113.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 110, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 111, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 112, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 113, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 114, true);
            // TreatmentCode gets keys 114 to 118. Key 114 also appears under ItemCode above, but
            // the two calls look up different PreDefinedDataTables entries.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 114, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 115, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 116, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 117, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 118, true);

        }

        [OpusDB((Int16)1759, OpusAppVer.Opus70, (Int16)1759, OPUS.Main.OpusBuild.General)]
        public void Update1759()
        {
            // Each view call is followed by a PivotGridReportSource write whose CommandTSQL
            // selects from that view. The economy and dental rows are updated in place by GUID,
            // and the booking row is inserted new.
            DM.CreateView("PivotEconomy");
            // The stored query filters DRDate between @StartDate and @Enddate, but the OR branch
            // returns every row when @StartDate is null; for example, a null start with any
            // @Enddate yields all of PivotEconomy.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SELECT * FROM PivotEconomy WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null' WHERE PivotGridReportSourceGUID = '34ef725b-d4f9-4b4f-96d7-eb891a88f4aa' ");

            DM.CreateView("PivotDental");
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SELECT * FROM PivotDental WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");

            DM.CreateView("PivotBooking");
            // Unlike the two UPDATEs above, this INSERT has no existence check before it. It sets
            // DataSourcetype 1, a null ColumnMappingXML and ParameterType 1, and filters on
            // BookingStart instead of DRDate. Update1771 and later steps address this row by the
            // same GUID.
            MSSQLDM.ExecuteSQL("INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('2C837B18-7495-4357-9AE4-EF8374200B2A', 'PivotBooking' ,1, null, 1, 'SELECT * FROM PivotBooking WHERE BookingStart Between @StartDate AND @Enddate or @StartDate is null  ')");
        }

        [OpusDB((Int16)1762, OpusAppVer.Opus70, (Int16)1762, OPUS.Main.OpusBuild.General)]
        public void Update1762()
        {

            // Builds one T-SQL batch of two guarded inserts and sends it in a single ExecuteSQL
            // call. Each IF COUNT(*) < 1 block inserts only when no matching row is present, so
            // running the step again adds no duplicates.
            StringBuilder strSql1 = new StringBuilder();
            //Create initial user
            strSql1.AppendLine("IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = 'DC7AF004-7F2F-4698-9FF2-4C8535A968DD') < 1) ");
            strSql1.AppendLine("BEGIN ");
            strSql1.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
            strSql1.AppendLine("VALUES ('DC7AF004-7F2F-4698-9FF2-4C8535A968DD','E-recept',4,0,31,'https://integration.e-recept.se/v1.1/ServiceAlfaErecept.svc','E-recept Web Service')");
            strSql1.AppendLine("END ");

            // This block tests ExternalService_GUID, the reference to the service, rather than the
            // row's own RegExternalServiceGUID. Any existing registration for that service
            // therefore skips the insert, whatever GUID it was stored under.
            strSql1.AppendLine("IF ((SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = 'DC7AF004-7F2F-4698-9FF2-4C8535A968DD') < 1) ");
            strSql1.AppendLine("BEGIN ");
            // The Business_ID, Employee_ID and User_ID values are NULL and Active is 1.
            strSql1.AppendLine("INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL,UserName, Password, Active, ButtonCaptions)");
            strSql1.AppendLine("VALUES ('9D018154-9F10-497D-8A2B-93A4E4536CC8','DC7AF004-7F2F-4698-9FF2-4C8535A968DD',NULL,NULL,NULL,'https://integration.e-recept.se/v1.1/ServiceAlfaErecept.svc','eservices/opusdental','PASSWORD_PLACEHOLDER',1, '')");
            strSql1.AppendLine("END ");

            MSSQLDM.ExecuteSQL(strSql1.ToString());
        }

        [OpusDB((Int16)1763, OpusAppVer.Opus70, (Int16)1763, OPUS.Main.OpusBuild.General)]
        public void Update1763()
        {
            // Passes Entity.Note, cast to int, as the key in the PermissionEntity predefined
            // table; Update1768 makes the identical call.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Note, true);
        }

        [OpusDB((Int16)1764, OpusAppVer.Opus70, (Int16)1764, OPUS.Main.OpusBuild.General)]
        public void Update1764()
        {
            // ExecuteOrder is created before the column and foreign key below. The check means the
            // table is not created a second time on a rerun.
            if (!DM.ObjectExist(ObjectType.Table, "ExecuteOrder", "ExecuteOrder"))
                DM.CreateTable("ExecuteOrder");

            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "ExecuteOrder_GUID"))
            {
                // The foreign key is created inside the same block as the column, so it is
                // attempted only when the column was just added, and a rerun skips both.
                DM.CreateField("BaseBookingObject", "ExecuteOrder_GUID");
                DM.CreateForeignKey("BaseBookingObject", "FK_BaseBookingObject_ExecuteOrder_GUID");
            }
        }

        [OpusDB((Int16)1765, OpusAppVer.Opus70, (Int16)1765, OPUS.Main.OpusBuild.General)]
        public void Update1765()
        {             
            // Counterpart of Update1762 with the test reversed. Each IF COUNT(*) > 0 block updates
            // the URL only when the row is present, so a database without these rows gets no new
            // ones.
            StringBuilder strSql1 = new StringBuilder();

            strSql1.AppendLine("IF ((SELECT COUNT(*) FROM ExternalService WHERE ExternalServiceGUID = 'DC7AF004-7F2F-4698-9FF2-4C8535A968DD') > 0) ");
            strSql1.AppendLine("BEGIN ");
            strSql1.AppendLine("UPDATE ExternalService SET DefaultURL = 'https://integration.e-recept.se/v1.1/ServiceAlfaErecept.svc' WHERE ExternalServiceGUID = 'DC7AF004-7F2F-4698-9FF2-4C8535A968DD'");
            strSql1.AppendLine("END ");


            // This block tests RegExternalServiceGUID, the row's own key, whereas Update1762
            // tested ExternalService_GUID. A registration stored under another GUID is therefore
            // not updated here.
            strSql1.AppendLine("IF ((SELECT COUNT(*) FROM RegExternalService WHERE RegExternalServiceGUID = '9D018154-9F10-497D-8A2B-93A4E4536CC8') > 0) ");
            strSql1.AppendLine("BEGIN ");
            strSql1.AppendLine("UPDATE RegExternalService SET URL = 'https://integration.e-recept.se/v1.1/ServiceAlfaErecept.svc' WHERE RegExternalServiceGUID = '9D018154-9F10-497D-8A2B-93A4E4536CC8'");
            strSql1.AppendLine("END ");

            MSSQLDM.ExecuteSQL(strSql1.ToString());
        }

        [OpusDB((Int16)1766, OpusAppVer.Opus70, (Int16)1766, OPUS.Main.OpusBuild.General)]
        public void Update1766()
        {            
            // The view is created before the procedure. Update1804 calls CreateSP for
            // SelectGhostBookingDynamic again.
            DM.CreateView("GhostBooking");
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB((Int16)1767, OpusAppVer.Opus70, (Int16)1767, OPUS.Main.OpusBuild.General)]
        public void Update1767()
        {            
            // PrescriptionItem is dropped with raw SQL only when ObjectExist reports the table.
            // PredefinedPrescriptions is then created without a check, and Update1773 deletes and
            // recreates that same table.
            if (DM.ObjectExist(ObjectType.Table, "PrescriptionItem", "PrescriptionItem"))
                MSSQLDM.ExecuteSQL("DROP TABLE PrescriptionItem");

            DM.CreateTable("PredefinedPrescriptions");
        }

        [OpusDB((Int16)1768, OpusAppVer.Opus70, (Int16)1768, OPUS.Main.OpusBuild.General)]
        public void Update1768()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Note, true);
        }

        [OpusDB((Int16)1769, OpusAppVer.Opus70, (Int16)1769, OPUS.Main.OpusBuild.General)]
        public void Update1769()
        {
            //Remove donwload of PivotPayment
            MSSQLDM.ExecuteSQL("DELETE FROM PivotGridReport WHERE PivotGridReportSource_GUID = '1F06E607-B07C-4A20-A78F-5F1A3E9852C4' ");
            // The PivotGridReport rows that reference this source GUID are deleted on the line
            // before, ahead of the source row itself, so no report row is left pointing at a
            // removed source.
            MSSQLDM.ExecuteSQL("DELETE FROM PivotGridReportSource WHERE PivotGridReportSourceGUID = '1F06E607-B07C-4A20-A78F-5F1A3E9852C4' ");
            // OBJECT_ID with type 'V' matches only views, so the DROP runs only when PivotPayment
            // exists as a view and does nothing on a rerun.
            MSSQLDM.ExecuteSQL("IF OBJECT_ID ('PivotPayment', 'V') IS NOT NULL DROP VIEW PivotPayment");

            DM.CreateView("PivotPatient");
            // ParameterType is 0 and CommandTSQL has no WHERE clause, unlike the date-filtered
            // sources, so this query uses neither @StartDate nor @Enddate.
            MSSQLDM.ExecuteSQL("INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('56DE0811-F681-48B6-8D76-1B3F68BE05B1', 'PivotPatient' ,1, null, 0, 'SELECT * FROM PivotPatient ')");

            // The three views from Update1759 are created again after PivotPayment is dropped;
            // their PivotGridReportSource rows are not touched here.
            DM.CreateView("PivotEconomy");
            DM.CreateView("PivotDental");
            DM.CreateView("PivotBooking");
        }

        [OpusDB((Int16)1770, OpusAppVer.Opus70, (Int16)1770, OPUS.Main.OpusBuild.General)]
        public void Update1770()
        {            
            // Each substitution column is deleted and then created again, but only when it already
            // exists. When it is absent neither call runs, so this step never adds these two
            // columns to a table that lacks them.
            if (DM.ObjectExist(ObjectType.Column, "PredefinedPrescriptions", "SubstitutionTypePro"))
            {                
                DM.DeleteField("PredefinedPrescriptions", "SubstitutionTypePro");
                DM.CreateField("PredefinedPrescriptions", "SubstitutionTypePro");
            }

            if (DM.ObjectExist(ObjectType.Column, "PredefinedPrescriptions", "SubstitutionTypeEby"))
            {                
                DM.DeleteField("PredefinedPrescriptions", "SubstitutionTypeEby");
                DM.CreateField("PredefinedPrescriptions", "SubstitutionTypeEby");
            }

            // DentalRecord_ID is the opposite case: it is added only when absent.
            if (!DM.ObjectExist(ObjectType.Column, "PredefinedPrescriptions", "DentalRecord_ID"))
                DM.CreateField("PredefinedPrescriptions", "DentalRecord_ID");
        }

        [OpusDB((Int16)1771, OpusAppVer.Opus70, (Int16)1771, OPUS.Main.OpusBuild.General)]
        public void Update1771()
        {
            //Set dateformat for British English in Pivot grid
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\" SELECT * FROM PivotEconomy WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null'  WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
            // The SET LANGUAGE prefix is stored inside CommandTSQL, so the session language is set
            // each time the query runs, before the date comparison. The language setting governs
            // how strings are converted to dates in that session. The economy row above uses the
            // same prefix.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\"  SELECT * FROM PivotDental WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");
            // The booking row keeps filtering on BookingStart, as inserted in Update1759.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\" SELECT * FROM PivotBooking WHERE BookingStart Between @StartDate AND @Enddate or @StartDate is null'  WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");

            //Update Swedish translations
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotPatient_SE() + "' WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' ");
            // Each ColumnMappingXML value is placed between single quotes in the SQL text, so the
            // strings returned by the Staticvalues methods must not contain an unescaped single
            // quote. The patient row above gets its mapping the same way.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotEconomy_SE() + "' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotDental_SE() + "' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");
            // The patient and booking GUIDs are the rows inserted in Update1769 and Update1759. If
            // a row is absent, the UPDATE matches nothing and raises no error.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotBooking_SE() + "' WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");

        }

        [OpusDB((Int16)1772, OpusAppVer.Opus62, (Int16)1772, OPUS.Main.OpusBuild.General)]
        public void Update1772()
        {            
            // Tagged Opus62. Both SMS.Message and SMSText.Text are passed FieldType.opVarchar and
            // 400, with no existence check.
            DM.UpdateField("SMS", "Message", FieldType.opVarchar, 400);
            DM.UpdateField("SMSText", "Text", FieldType.opVarchar, 400);
        }

        [OpusDB((Int16)1773, OpusAppVer.Opus70, (Int16)1773, OPUS.Main.OpusBuild.General)]
        public void Update1773()
        {
            // DeleteTable is called only when the table is found. CreateTable follows without a
            // condition, so it runs on both paths.
            if (DM.ObjectExist(ObjectType.Table, "PredefinedPrescriptions", "PredefinedPrescriptions"))
                DM.DeleteTable("PredefinedPrescriptions");
                
            DM.CreateTable("PredefinedPrescriptions");
        }

        [OpusDB((Int16)1774, OpusAppVer.Opus70, (Int16)1774, OPUS.Main.OpusBuild.General)]
        public void Update1774()
        {
            // StudentActor is created here, and Update1776 adds its Class column.
            if (!DM.ObjectExist(ObjectType.Table, "TeacherActor", "TeacherActor"))
                DM.CreateTable("TeacherActor");

            if (!DM.ObjectExist(ObjectType.Table, "StudentActor", "StudentActor"))
                DM.CreateTable("StudentActor");

                
        }

        [OpusDB((Int16)1775, OpusAppVer.Opus70, (Int16)1775, OPUS.Main.OpusBuild.General)]
        public void Update1775()
        {
            // The column is added only when absent. Update1776 then adds WorkerGroup_ID to
            // EmployeeActor.
            if (!DM.ObjectExist(ObjectType.Column, "WorkerGroup", "EmployeeType"))
                DM.CreateField("WorkerGroup", "EmployeeType");
        }

        [OpusDB((Int16)1776, OpusAppVer.Opus70, (Int16)1776, OPUS.Main.OpusBuild.General)]
        public void Update1776()
        {
            // Only the column is checked, not the table, so this relies on StudentActor from
            // Update1774.
            if (!DM.ObjectExist(ObjectType.Column, "StudentActor", "Class"))
                DM.CreateField("StudentActor", "Class");

            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "WorkerGroup_ID"))
                DM.CreateField("EmployeeActor", "WorkerGroup_ID");
        }

        [OpusDB((Int16)1777, OpusAppVer.Opus70, (Int16)1777, OPUS.Main.OpusBuild.General)]
        public void Update1777()
        { 
            //Excluded from OPUS 70
        }

        [OpusDB((Int16)1778, OpusAppVer.Opus70, (Int16)1778, OPUS.Main.OpusBuild.General)]
        public void Update1778()
        {
        }

        [OpusDB((Int16)1780, OpusAppVer.Opus62, (Int16)1780, OPUS.Main.OpusBuild.General)]
        public void Update1780()
        {
            // Tagged Opus62. Both views are created without any existence check.
            DM.CreateView("BookingFromToday");
            DM.CreateView("PeriodFromToday");

        }

        [OpusDB((Int16)1781, OpusAppVer.Opus62, (Int16)1781, OPUS.Main.OpusBuild.General)]
        public void Update1781()
        { 
            //Excluded from Opus 70
        }
        #region Update - MyDental   

        [OpusDB((Int16)1782, OpusAppVer.Opus70, (Int16)1782, OPUS.Main.OpusBuild.General)]
        public void Update1782()
        {
        }

        [OpusDB((Int16)1783, OpusAppVer.Opus70, (Int16)1783, OPUS.Main.OpusBuild.General)]
        public void Update1783()
        {
            // Insert and update procedures for Enterprise and Business are created first, then the
            // two views named Enterprise and Business.
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");
            DM.CreateSP("InsertBusiness"); 
            DM.CreateSP("UpdateBusiness");
            DM.CreateView("Enterprise"); 
            DM.CreateView("Business");
        }

        [OpusDB((Int16)1784, OpusAppVer.Opus70, (Int16)1784, OPUS.Main.OpusBuild.General)]
        public void Update1784()
        {
        }
        #endregion Update - MyDental

        #region Opus62Update
        [OpusDB((Int16)1785, OpusAppVer.Opus70, (Int16)1785, OPUS.Main.OpusBuild.General)]
        public void Update1785()
        {
        }

        [OpusDB((Int16)1786, OpusAppVer.Opus70, (Int16)1786, OPUS.Main.OpusBuild.General)]
        public void Update1786()
        {
            // Update1788 repeats this same CreateSP call.
            DM.CreateSP("SelectMainDataControlFiller");
        }

        [OpusDB((Int16)1787, OpusAppVer.Opus62, (Int16)1787, OPUS.Main.OpusBuild.General)]
        public void Update1787()
        { 
            //Excluded from OPUS 70
        }

        [OpusDB((Int16)1788, OpusAppVer.Opus70, (Int16)1788, OPUS.Main.OpusBuild.General)]
        public void Update1788()
        {
            DM.CreateSP("SelectMainDataControlFiller");
        }

        [OpusDB((Int16)1789, OpusAppVer.Opus62, (Int16)1789, OPUS.Main.OpusBuild.General)]
        public void Update1789()
        {
            //Excluded from OPUS 70
        }

        [OpusDB((Int16)1790, OpusAppVer.Opus70, (Int16)1790, OPUS.Main.OpusBuild.General)]
        public void Update1790()
        {
            // UpdatePatient is created again in Update1797.
            DM.CreateSP("UpdatePatient");
        }

        [OpusDB((Int16)1791, OpusAppVer.Opus70, (Int16)1791, OPUS.Main.OpusBuild.General)]
        public void Update1791()
        {
        }

        [OpusDB((Int16)1792, OpusAppVer.Opus62, (Int16)1792, OPUS.Main.OpusBuild.General)]
        public void Update1792()
        {
            //Excluded from OPUS 70
        }

        [OpusDB((Int16)1793, OpusAppVer.Opus70, (Int16)1793, OPUS.Main.OpusBuild.General)]
        public void Update1793()
        {
            // result and errMsg exist only to fill the ref parameters of ExecuteSQLScalar. All
            // three calls share them, each call can overwrite what the previous one left, and
            // nothing reads them afterwards.
            int result = 0;
            string errMsg = "";
            

            // Add field to main actor table
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "EmailExtranet"))
                DM.CreateField("MainActor", "EmailExtranet"); 
                        
            // Update the views
            MSSQLDM.ExecuteSQLScalar("sp_refreshview Customer ", ref result, ref errMsg);
            // sp_refreshview refreshes a view's metadata against its underlying objects. Running
            // it after the MainActor column add lets Customer, Employee and Patient pick up that
            // change.
            MSSQLDM.ExecuteSQLScalar("sp_refreshview Employee ", ref result, ref errMsg);
            MSSQLDM.ExecuteSQLScalar("sp_refreshview Patient ", ref result, ref errMsg);
        }

        [OpusDB((Int16)1794, OpusAppVer.Opus70, (Int16)1794, OPUS.Main.OpusBuild.General)]
        public void Update1794()
        {
            // The two Resource columns are checked separately, so a table that already has one of
            // them gets only the other. The procedure is created after both.
            if (!DM.ObjectExist(ObjectType.Column, "Resource", "ResourceType"))
                DM.CreateField("Resource", "ResourceType");

            if (!DM.ObjectExist(ObjectType.Column, "Resource", "ResourceTypeID"))
                DM.CreateField("Resource", "ResourceTypeID");

            DM.CreateSP("SelectEmployeeResourceByEmployeeID");
            
        }
        [OpusDB((Int16)1795, OpusAppVer.Opus70, (Int16)1795, OPUS.Main.OpusBuild.General)]
        public void Update1795()
        {
            // Three views are created, then six customer and employee procedures.
            // SelectEmployeeByID is created again in Update1804.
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

        [OpusDB((Int16)1796, OpusAppVer.Opus70, (Int16)1796, OPUS.Main.OpusBuild.General)]
        public void Update1796()
        {
            // Created again in Update1804.
            DM.CreateSP("SelectEmployeeList"); 
        }

        [OpusDB((Int16)1797, OpusAppVer.Opus70, (Int16)1797, OPUS.Main.OpusBuild.General)]
        public void Update1797()
        {
            DM.CreateSP("UpdatePatient"); 
        }
        
        [OpusDB((Int16)1798, OpusAppVer.Opus70, (Int16)1798, OPUS.Main.OpusBuild.General)]
        public void Update1798()
        {
            // Update1811 repeats this guarded creation before adding columns, so the table is
            // present after either step.
            if (!DM.ObjectExist(ObjectType.Table, "MessageCentral", "MessageCentral"))
                DM.CreateTable("MessageCentral"); 
        }

        [OpusDB((Int16)1799, OpusAppVer.Opus70, (Int16)1799, OPUS.Main.OpusBuild.General)]
        public void Update1799()
        {
            // Keys 285 and 286 in the Setting predefined table, each passed with true.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 285, true); 
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 286, true);
        }
 
        [OpusDB((Int16)1800, OpusAppVer.Opus70, (Int16)1800, OPUS.Main.OpusBuild.General)]
        public void Update1800()
        {
            // These are the same four calls as the first four in Update1758.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 110, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 111, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 112, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 113, true);
        }

        [OpusDB((Int16)1801, OpusAppVer.Opus70, (Int16)1801, OPUS.Main.OpusBuild.General)]
        public void Update1801()
        {
            //Excluded from OPUS 7.0
        }

        [OpusDB((Int16)1802, OpusAppVer.Opus70, (Int16)1802, OPUS.Main.OpusBuild.General)]
        public void Update1802()
        {
        }

        [OpusDB((Int16)1803, OpusAppVer.Opus70, (Int16)1803, OPUS.Main.OpusBuild.General)]
        public void Update1803()
        {
            DM.CreateSP("SelectPeriodontalDeepestPocketByPatientID");
        }

        [OpusDB((Int16)1804, OpusAppVer.Opus70, (Int16)1804, OPUS.Main.OpusBuild.General)]
        public void Update1804()
        {
            //Employee
            DM.CreateSP("SelectEmployeeByID");
            // Along with new procedures, this step re-creates ones made earlier:
            // SelectEmployeeByID and SelectEmployeeList in 1795 and 1796, and
            // SelectGhostBookingDynamic in 1766. None of the calls is guarded.
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("SelectEmployeeToActivate");
            //Office
            DM.CreateSP("SelectOfficeDynamic");
            DM.CreateSP("SelectOfficeDynamicByID");
            //Planner
            DM.CreateSP("SelectPlannerDynamic");
            DM.CreateSP("SelectBookingDynamicByID");
            DM.CreateSP("SelectBookingDynamic");
            DM.CreateSP("SelectTodayList");
            //Ghost
            DM.CreateSP("SelectGhostBookingDynamic");
            DM.CreateSP("SelectGhostBookingByID");
        }

        [OpusDB((Int16)1805, OpusAppVer.Opus62, (Int16)1805, OPUS.Main.OpusBuild.General)]
        public void Update1805()
        {
            // Uses the same nested check as Update1757: ProxyAddress is added only when
            // RegExternalService exists and lacks it. Tagged Opus62.
            if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService"))
                if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "ProxyAddress"))
                    DM.CreateField("RegExternalService", "ProxyAddress"); 
        }

        [OpusDB((Int16)1806, OpusAppVer.Opus71, (Int16)1806, OPUS.Main.OpusBuild.General)]
        public void Update1806()
        {
            // This is the first Opus71-tagged step here. Entity.Enterprise, cast to int, selects
            // the PermissionEntity key.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Enterprise, true);
        }

        //Reference price cleaning
        [OpusDB((Int16)1807, OpusAppVer.Opus70, (Int16)1807, OPUS.Main.OpusBuild.General)]
        public void Update1807()
        {

            // These ExecuteSQL calls take two ref arguments, unlike those in earlier steps. The
            // values left in result and errMsg are not read.
            int result = 0;
            string errMsg = "";

            // Environment.NewLine is concatenated into the literal, so the stored Conditions text
            // holds the line break of the machine running the update, CR LF on Windows. The text
            // sits inside a quoted SQL literal, so it must stay free of single quotes.
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET Conditions = 'Åtgärden kan inte kombineras med åtgärd 404, 405, 426 eller 441 för samma patient och tandposition och under samma dag" + Environment.NewLine + Environment.NewLine + "Åtgärden kan inte kombineras med åtgärd 421 eller 423 för samma patient och samma dag" + Environment.NewLine + Environment.NewLine + "E.2 Begränsning implantatstödd protetik (a)" + Environment.NewLine + "Under en ersättningsperiod ersätts högst fyra implantat eller fyra implantatkronor i underkäken." + Environment.NewLine +  Environment.NewLine + "E.7 Implantat som görs om, hel käke (a)" + Environment.NewLine + "Inom två år efter slutförande av åtgärd 423- 428, 861- 863 eller 865 är åtgärd 423- 428, 861- 863, 865, 815, 864, 867, 871- 878, 881 eller åtgärd 883- 890 inte ersättningsberättigande för samma käke' WHERE SeReferencePriceListGUID = '{C1CDC79B-9196-465D-BEEB-88548511B620}'", ref result, ref errMsg);
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET Conditions = 'E.7 Inom två år efter slutförande av åtgärd 420 är åtgärd 420 inte ersättningsberättigande för samma tandposition." + Environment.NewLine + Environment.NewLine + "E.2 Begränsning implantatstödd protetik (a)" + Environment.NewLine + "Under en ersättningsperiod ersätts högst se implantat (åtgärd 420) eller sex implantatkronor(åtgärd 852 eller 890) i överkäken och fyra implantat eller fyra implantatkronor i underkäken i helt eller partiellt tandlös käke.' WHERE SeReferencePriceListGUID = '{C4E3BBF8-2496-4780-8016-31372B387A2D}'", ref result, ref errMsg);
            // Writes the same text as the first statement to another price list GUID. The two rows
            // about step 420 likewise share one text, except that the last one ends with an extra
            // line break.
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET Conditions = 'Åtgärden kan inte kombineras med åtgärd 404, 405, 426 eller 441 för samma patient och tandposition och under samma dag" + Environment.NewLine + Environment.NewLine + "Åtgärden kan inte kombineras med åtgärd 421 eller 423 för samma patient och samma dag" + Environment.NewLine + Environment.NewLine + "E.2 Begränsning implantatstödd protetik (a)" + Environment.NewLine + "Under en ersättningsperiod ersätts högst fyra implantat eller fyra implantatkronor i underkäken." + Environment.NewLine + Environment.NewLine + "E.7 Implantat som görs om, hel käke (a)" + Environment.NewLine + "Inom två år efter slutförande av åtgärd 423- 428, 861- 863 eller 865 är åtgärd 423- 428, 861- 863, 865, 815, 864, 867, 871- 878, 881 eller åtgärd 883- 890 inte ersättningsberättigande för samma käke' WHERE SeReferencePriceListGUID = '{66C7A3E6-CDBA-452E-8F8F-3C02E813A525}'", ref result, ref errMsg);
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET Conditions = 'E.7 Inom två år efter slutförande av åtgärd 420 är åtgärd 420 inte ersättningsberättigande för samma tandposition." + Environment.NewLine + Environment.NewLine + "E.2 Begränsning implantatstödd protetik (a)" + Environment.NewLine + "Under en ersättningsperiod ersätts högst se implantat (åtgärd 420) eller sex implantatkronor(åtgärd 852 eller 890) i överkäken och fyra implantat eller fyra implantatkronor i underkäken i helt eller partiellt tandlös käke." + Environment.NewLine + "' WHERE SeReferencePriceListGUID = '{9F9DF72F-6A97-42D8-B70E-AA4B6823D257}'", ref result, ref errMsg);
        }

        [OpusDB((Int16)1808, OpusAppVer.Opus71, (Int16)1808, OPUS.Main.OpusBuild.General)]
        public void Update1808()
        {
            // Entity.OpusFleetApplicationSettings, cast to int, is the PermissionEntity key.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.OpusFleetApplicationSettings, true);
        }

        [OpusDB((Int16)1809, OpusAppVer.Opus71, (Int16)1809, OPUS.Main.OpusBuild.General)]
        public void Update1809()
        {
        }

        [OpusDB((Int16)1810, OpusAppVer.Opus71, (Int16)1810, OPUS.Main.OpusBuild.General)]
        public void Update1810()
        {
            // The whole group is skipped when Announcement does not exist. Each of the four
            // guardian columns is then checked on its own, so a table that already has some of
            // them gets only the rest.
            if (DM.ObjectExist(ObjectType.Table, "Announcement", "Announcement"))
            {
                #region Guardian columns

                if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianPersonalNo"))
                    DM.CreateField("Announcement", "GuardianPersonalNo");
                if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianAddress"))
                    DM.CreateField("Announcement", "GuardianAddress");
                if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianCity"))
                    DM.CreateField("Announcement", "GuardianCity");
                if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianPostalCode"))
                    DM.CreateField("Announcement", "GuardianPostalCode");

                #endregion
            }
        }

        [OpusDB((Int16)1811, OpusAppVer.Opus70, (Int16)1811, OPUS.Main.OpusBuild.General)]
        public void Update1811()
        {
            // Ensures MessageCentral exists, as Update1798 does, before adding five columns, each
            // behind its own column check.
            if (!DM.ObjectExist(ObjectType.Table, "MessageCentral", "MessageCentral"))
                DM.CreateTable("MessageCentral");
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "MessageBase64")) 
                DM.CreateField("MessageCentral", "Messagebase64"); 
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "Receivername")) 
                DM.CreateField("MessageCentral", "Receivername"); 
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "Sendername")) 
                DM.CreateField("MessageCentral", "Sendername"); 
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "ReceiverTopOrganization")) 
                DM.CreateField("MessageCentral", "ReceiverTopOrganization"); 
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "SenderTopOrganization")) 
                DM.CreateField("MessageCentral", "SenderTopOrganization");  
        }

        #region Recall tag

        /// <summary>
        /// RecallTag is added to Recall only when the column is absent; the table itself is not
        /// checked.
        /// </summary>
        [OpusDB((Int16)1812, OpusAppVer.Opus71, (Int16)1812, OPUS.Main.OpusBuild.General)]
        public void Update1812()
        {
            //Tag in recall
            if (!DM.ObjectExist(ObjectType.Column, "Recall", "RecallTag"))
                DM.CreateField("Recall", "RecallTag"); 
        }

        #endregion Recall tag

        #endregion Opus62Update
       
    }
}
