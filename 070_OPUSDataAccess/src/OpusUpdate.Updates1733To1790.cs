/*
 * Database migration steps, one public method per step, each tagged with an OpusDB attribute whose
 * first and third arguments repeat the number in the method name, along with an app version
 * (Opus62 or Opus70) and build General. Steps act through DM to test for and create tables,
 * columns, views, stored procedures and predefined values, and through MSSQLDM.ExecuteSQL to run
 * raw T-SQL. Many steps test with ObjectExist first, so an object already present is left as it
 * is. Others drop and recreate tables or columns, which discards their data. Several steps repeat
 * work done by earlier ones, and the last four methods sit out of numeric order.
 */
using System.Data;
using System;

using Microsoft.Win32;
using OPUS.Main;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {

        /// <summary>
        /// CreateSP is called without an existence check, so the procedure is created each time
        /// this step runs; what happens to an existing procedure of that name is up to CreateSP.
        /// </summary>
        [OpusDB(1733, OpusAppVer.Opus62, 1733, OPUS.Main.OpusBuild.General)]
        public void Update1733()
        {
            DM.CreateSP("SelectNewCustomerNo");
        }

        





        /// <summary>
        /// The body is empty, so this step leaves the database unchanged; the same holds for 1745,
        /// 1746, 1752 to 1754, 1756, 1762, 1765, 1777 and 1781.
        /// </summary>
        [OpusDB(1737, OpusAppVer.Opus62, 1737, OPUS.Main.OpusBuild.General)]
        public void Update1737()
        {
        }

        [OpusDB(1738, OpusAppVer.Opus62, 1738, OPUS.Main.OpusBuild.General)]
        public void Update1738()
        {
            // Setting keys 281 to 284 are each passed to UpdatePreDefValue with true; the same
            // four calls appear again at the end of Update1789.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 281, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 282, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 283, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 284, true);
        }

        [OpusDB(1739, OpusAppVer.Opus62, 1739, OPUS.Main.OpusBuild.General)]
        public void Update1739()
        {

            // The table is checked twice: the first check creates NoNAVResponseMessage when it is
            // missing, and the second confirms it exists before its columns are altered. If the
            // table is still absent after CreateTable, the column changes and the Betaling update
            // are skipped.
            if (!DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage"))
            {
                DM.CreateTable("NoNAVResponseMessage");
            }
            if (DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage"))
            {
                // UpdateField is given opVarchar with length 50 for both MessageGUID and
                // ExternalMessageTypeId.
                DM.UpdateField("NoNAVResponseMessage", "MessageGUID", FieldType.opVarchar, 50);
                DM.UpdateField("NoNAVResponseMessage", "ExternalMessageTypeId", FieldType.opVarchar, 50);
                // The empty catch discards any exception from adding the default constraint, for
                // instance SQL Server's error when a constraint of that name already exists, so
                // the method still reaches the Betaling update.
                try
                {
                    // The constraint gives NoNAVResponseMessageGUID a newid() default, so an
                    // insert that omits that column receives a fresh GUID.
                    MSSQLDM.ExecuteSQL("ALTER TABLE NoNAVResponseMessage ADD CONSTRAINT NoNAVResponseMessageGUID DEFAULT newid() FOR NoNAVResponseMessageGUID");
                }
                catch
                {                    
                }
                // Betaling rows whose ID appears as a BetalingID in lnkBetalingEDI get Type 50.
                // For example, a Betaling row with ID 12 that has a link row is set to 50, while
                // an unlinked row keeps its Type. The correlated BetalingID = Betaling.ID
                // condition ties the subquery to the row being updated.
                MSSQLDM.ExecuteSQL("UPDATE Betaling SET Type = 50 WHERE (ID IN (SELECT BetalingID FROM lnkBetalingEDI WHERE (BetalingID = Betaling.ID)))");
            }
            if (!DM.ObjectExist(ObjectType.Table, "lnkBetalingEDI", "lnkBetalingEDI"))
            {
                DM.CreateTable("lnkBetalingEDI");
            }
        }

        [OpusDB(1740, OpusAppVer.Opus70, 1740, OPUS.Main.OpusBuild.General)]
        public void Update1740()
        {
            // The table is dropped when present and then created unconditionally, so any rows it
            // held are lost and it ends up with the layout CreateTable defines, whether or not it
            // existed before.
            if (DM.ObjectExist(ObjectType.Table, "lnkTreatmentMakroTreatment", "lnkTreatmentMakroTreatment"))
            {
                DM.DeleteTable("lnkTreatmentMakroTreatment");
            }
            DM.CreateTable("lnkTreatmentMakroTreatment");

            // Each call registers a PermissionEntity predefined value keyed by the GetHashCode of
            // an Entity member; six members are registered here, and TreatmentMakroPriceListV is
            // passed again in Update1763 and Update1768.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.TreatmentMakro.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.TreatmentMakroTreatment.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.TreatmentMakroPriceListB.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.TreatmentMakroPriceListD.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.TreatmentMakroPriceListK.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.TreatmentMakroPriceListV.GetHashCode(), true);
        }

        [OpusDB(1741, OpusAppVer.Opus62, 1741, OPUS.Main.OpusBuild.General)]
        public void Update1741()
        {
            // The procedure is created only when missing, so an existing UpdateCustomerNoImport is
            // not replaced by this step.
            if (!DM.ObjectExist(ObjectType.StoredProcedure, "UpdateCustomerNoImport", "UpdateCustomerNoImport"))
            {
                DM.CreateSP("UpdateCustomerNoImport");    
            }
        }

        [OpusDB(1742, OpusAppVer.Opus70, 1742, OPUS.Main.OpusBuild.General)]
        public void Update1742()
        {
            if (!DM.ObjectExist(ObjectType.Table, "ExportedInvoiceBatch", "ExportedInvoiceBatch"))
            {
                DM.CreateTable("ExportedInvoiceBatch");
            }

            if (!DM.ObjectExist(ObjectType.Table, "ExportedInvoices", "ExportedInvoices"))
            {
                DM.CreateTable("ExportedInvoices");
            }

            // This check runs after the creation above. A pre-existing ExportedInvoices table that
            // lacks ExportedInvoicesGUID is dropped and rebuilt, losing its rows. A table just
            // made by CreateTable passes only if CreateTable gave it that column.
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "ExportedInvoicesGUID"))
            {
                DM.DeleteTable("ExportedInvoices");
                DM.CreateTable("ExportedInvoices");
            }
        }

        [OpusDB(1743, OpusAppVer.Opus62, 1743, OPUS.Main.OpusBuild.General)]
        public void Update1743()
        {
            // Each of the four EconomySettingActor columns is added independently and only when
            // absent, so a column that is already there keeps its values.
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "ExportInvoicesForAllBussines"))
            {
                DM.CreateField("EconomySettingActor", "ExportInvoicesForAllBussines");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "ExportFileType"))
            {
                DM.CreateField("EconomySettingActor", "ExportFileType");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "ExportFilePath"))
            {
                DM.CreateField("EconomySettingActor", "ExportFilePath");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "ExportInvoiceStatus"))
            {
                DM.CreateField("EconomySettingActor", "ExportInvoiceStatus");
            }

            // The four procedures are created before the two views, with no existence checks; the
            // same six calls run again in Update1783.
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateView("Enterprise");
            DM.CreateView("Business");
        }

        [OpusDB(1744, OpusAppVer.Opus70, 1744, OPUS.Main.OpusBuild.General)]
        public void Update1744()
        {

            // This first block rebuilds ExportedInvoices when the GUID column is missing, as in
            // Update1742.
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "ExportedInvoicesGUID"))
            {
                DM.DeleteTable("ExportedInvoices");
                DM.CreateTable("ExportedInvoices");
            }


            // This test asks only whether the table exists. Any ExportedInvoices table present at
            // this point, including one rebuilt just above, is therefore dropped and created
            // again. A table that already has the GUID column and holds rows is still emptied.
            if (DM.ObjectExist(ObjectType.Table, "ExportedInvoices", "ExportedInvoices"))
            {
                DM.DeleteTable("ExportedInvoices");
                DM.CreateTable("ExportedInvoices");
            }
        }

        [OpusDB(1745, OpusAppVer.Opus70, 1745, OPUS.Main.OpusBuild.General)]
        public void Update1745()
        {
        }

        [OpusDB(1746, OpusAppVer.Opus70, 1746, OPUS.Main.OpusBuild.General)]
        public void Update1746()
        {
        }

        [OpusDB(1747, OpusAppVer.Opus70, 1747, OPUS.Main.OpusBuild.General)]
        public void Update1747()
        {
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "StatusBeforeExport"))
            {
                DM.CreateField("ExportedInvoices", "StatusBeforeExport");
            }
        }

        [OpusDB(1748, OpusAppVer.Opus70, 1748, OPUS.Main.OpusBuild.General)]
        public void Update1748()
        {
            // The outer table check means CreateField for CostCenter is attempted only when
            // ExportedInvoices exists; without the table, the step does nothing.
            if (DM.ObjectExist(ObjectType.Table, "ExportedInvoices", "ExportedInvoices"))
            {
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "CostCenter"))
            {
                DM.CreateField("ExportedInvoices", "CostCenter");
            }
            }
        }

        [OpusDB(1749, OpusAppVer.Opus70, 1749, OPUS.Main.OpusBuild.General)]
        public void Update1749()
        {
            // Registers InvoiceBatch in PermissionEntity the same way Update1740 registers the
            // treatment entities.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.InvoiceBatch.GetHashCode(), true);
        }

        [OpusDB(1750, OpusAppVer.Opus70, 1750, OPUS.Main.OpusBuild.General)]
        public void Update1750()
        {
            // The User column is dropped before User_ID is added, and its values are not copied
            // across, so the data in User is lost.
            if (DM.ObjectExist(ObjectType.Column, "ExportedInvoiceBatch", "User"))
            {
                DM.DeleteField("ExportedInvoiceBatch", "User");
            }

            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoiceBatch", "User_ID"))
            {
                DM.CreateField("ExportedInvoiceBatch", "User_ID");
            }
        }

        [OpusDB(1751, OpusAppVer.Opus70, 1751, OPUS.Main.OpusBuild.General)]
        public void Update1751()
        {
            // The two BusinessActor columns are checked separately; if only one exists, only the
            // other is added.
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "ExportedInvoiceBatchCount"))
            {
                DM.CreateField("BusinessActor", "ExportedInvoiceBatchCount");
            }

            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "PreviousBatchExportTime"))
            {
                DM.CreateField("BusinessActor", "PreviousBatchExportTime");
            }
        }

        [OpusDB(1752, OpusAppVer.Opus70, 1752, OPUS.Main.OpusBuild.General)]
        public void Update1752()
        {
        }

        [OpusDB(1753, OpusAppVer.Opus70, 1753, OPUS.Main.OpusBuild.General)]
        public void Update1753()
        {
        }

        [OpusDB(1754, OpusAppVer.Opus70, 1754, OPUS.Main.OpusBuild.General)]
        public void Update1754()
        {
        }

        [OpusDB(1755, OpusAppVer.Opus70, 1755, OPUS.Main.OpusBuild.General)]
        public void Update1755()
        {
            // Setting key 280 is passed with true before the two call-center work-period
            // procedures are created.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 280, true);

            DM.CreateSP("SelectWorkPeriodListCallcenter");
            // In the update below, WorkPeriod rows with Business_ID NULL or 0 take the Business_ID
            // of the first lnkEmployeeBusiness row for the same Employee_ID. TOP 1 has no ORDER
            // BY, so with several links the query does not fix which one is chosen. With no link
            // the subquery yields NULL; for example, a row with Business_ID 0 and no link ends up
            // NULL.
            DM.CreateSP("SelectWorkPeriodDynamicCallcenter");

            //Klinik i skötare som saknas klinik.
            MSSQLDM.ExecuteSQL(@"update WorkPeriod SET Business_ID = (Select top 1 Business_ID from lnkEmployeeBusiness where lnkEmployeeBusiness.Employee_ID = WorkPeriod.Employee_ID) WHERE Business_ID is null OR Business_ID = 0");
        }

        [OpusDB(1756, OpusAppVer.Opus70, 1756, OPUS.Main.OpusBuild.General)]
        public void Update1756()
        {
        }

        [OpusDB(1757, OpusAppVer.Opus70, 1757, OPUS.Main.OpusBuild.General)]
        public void Update1757()
        {
            // Because && short-circuits, the column lookup and CreateField run only when
            // ExportedInvoiceBatch exists; otherwise the step makes no change.
            if (DM.ObjectExist(ObjectType.Table, "ExportedInvoiceBatch", "ExportedInvoiceBatch") && !DM.ObjectExist(ObjectType.Column, "ExportedInvoiceBatch", "Active"))
            {
                DM.CreateField("ExportedInvoiceBatch", "Active");
            }
        }

        [OpusDB(1758, OpusAppVer.Opus70, 1758, OPUS.Main.OpusBuild.General)]
        public void Update1758()
        {
            // ItemCode keys 110 to 114 and TreatmentCode keys 114 to 118 are each passed with
            // true. Key 114 occurs in both, but as rows of two different predefined tables.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 110, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 111, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 112, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 113, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 114, true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 114, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 115, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 116, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 117, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 118, true);
        }

        [OpusDB(1759, OpusAppVer.Opus70, 1759, OPUS.Main.OpusBuild.General)]
        public void Update1759()
        {
            // Each pivot view is created before the PivotGridReportSource row whose query selects
            // from it. The stored query returns the whole view when @StartDate is NULL. Otherwise
            // it keeps rows with DRDate from @StartDate to @Enddate, and BETWEEN includes both
            // ends.
            DM.CreateView("PivotEconomy");
            MSSQLDM.ExecuteSQL(@"UPDATE PivotGridReportSource SET CommandTSQL = 'SELECT * FROM PivotEconomy WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null' WHERE PivotGridReportSourceGUID = '34ef725b-d4f9-4b4f-96d7-eb891a88f4aa' ");

            DM.CreateView("PivotDental");
            MSSQLDM.ExecuteSQL(@"UPDATE PivotGridReportSource SET CommandTSQL = 'SELECT * FROM PivotDental WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");

            DM.CreateView("PivotBooking");
            // The PivotBooking source row is inserted without first checking for it. It has
            // DataSourcetype 1, a NULL ColumnMappingXML and ParameterType 1, and it filters on
            // BookingStart rather than DRDate.
            MSSQLDM.ExecuteSQL(@"INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('2C837B18-7495-4357-9AE4-EF8374200B2A', 'PivotBooking' ,1, null, 1, 'SELECT * FROM PivotBooking WHERE BookingStart Between @StartDate AND @Enddate or @StartDate is null  ')");
        }



        [OpusDB(1762, OpusAppVer.Opus70, 1762, OPUS.Main.OpusBuild.General)]
        public void Update1762()
        {
        }

        [OpusDB(1763, OpusAppVer.Opus70, 1763, OPUS.Main.OpusBuild.General)]
        public void Update1763()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.TreatmentMakroPriceListV.GetHashCode(), true);
        }

        [OpusDB(1764, OpusAppVer.Opus70, 1764, OPUS.Main.OpusBuild.General)]
        public void Update1764()
        {
            // ExecuteOrder is ensured before BaseBookingObject gains ExecuteOrder_GUID. The
            // foreign key is created only in the same branch as the column, so when the column
            // already exists no key is attempted.
            if (!DM.ObjectExist(ObjectType.Table, "ExecuteOrder", "ExecuteOrder"))
            {
                DM.CreateTable("ExecuteOrder");
            }

            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "ExecuteOrder_GUID"))
            {
                DM.CreateField("BaseBookingObject", "ExecuteOrder_GUID");
                DM.CreateForeignKey("BaseBookingObject", "FK_BaseBookingObject_ExecuteOrder_GUID");
            }
        }

        [OpusDB(1765, OpusAppVer.Opus70, 1765, OPUS.Main.OpusBuild.General)]
        public void Update1765()
        {
        }

        [OpusDB(1766, OpusAppVer.Opus70, 1766, OPUS.Main.OpusBuild.General)]
        public void Update1766()
        {
            DM.CreateView("GhostBooking");
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(1767, OpusAppVer.Opus70, 1767, OPUS.Main.OpusBuild.General)]
        public void Update1767()
        {
            // PrescriptionItem is dropped with a raw DROP TABLE rather than DM.DeleteTable.
            // PredefinedPrescriptions is then created with no existence check.
            if (DM.ObjectExist(ObjectType.Table, "PrescriptionItem", "PrescriptionItem"))
            {
                MSSQLDM.ExecuteSQL(@"DROP TABLE PrescriptionItem");
            }

            DM.CreateTable("PredefinedPrescriptions");
        }

        [OpusDB(1768, OpusAppVer.Opus70, 1768, OPUS.Main.OpusBuild.General)]
        public void Update1768()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.TreatmentMakroPriceListV.GetHashCode(), true);
        }

        [OpusDB(1769, OpusAppVer.Opus70, 1769, OPUS.Main.OpusBuild.General)]
        public void Update1769()
        {
            // Reports tied to this source GUID are deleted before the source row itself, so no
            // PivotGridReport is left referring to the removed source.
            MSSQLDM.ExecuteSQL(@"DELETE FROM PivotGridReport WHERE PivotGridReportSource_GUID = '1F06E607-B07C-4A20-A78F-5F1A3E9852C4' ");
            MSSQLDM.ExecuteSQL(@"DELETE FROM PivotGridReportSource WHERE PivotGridReportSourceGUID = '1F06E607-B07C-4A20-A78F-5F1A3E9852C4' ");
            // The OBJECT_ID test with type 'V' makes the drop do nothing when no PivotPayment view
            // exists.
            MSSQLDM.ExecuteSQL(@"IF OBJECT_ID ('PivotPayment', 'V') IS NOT NULL DROP VIEW PivotPayment");
            // The PivotPatient view is created before its source row. That row uses ParameterType
            // 0 and a query with no date parameters, unlike the three date-filtered sources.
            DM.CreateView("PivotPatient");
            MSSQLDM.ExecuteSQL(@"INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('56DE0811-F681-48B6-8D76-1B3F68BE05B1', 'PivotPatient' ,1, null, 0, 'SELECT * FROM PivotPatient ')");


            
            // The three pivot views from Update1759 are created again at the end of this step.
            DM.CreateView("PivotEconomy");
            DM.CreateView("PivotDental");
            DM.CreateView("PivotBooking");
        }

        [OpusDB(1770, OpusAppVer.Opus70, 1770, OPUS.Main.OpusBuild.General)]
        public void Update1770()
        {

            // Each substitution column is dropped and re-added only when it already exists, which
            // resets its definition and discards its values; when the column is absent it is not
            // created here. DentalRecord_ID, by contrast, is added only when missing.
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

            if (!DM.ObjectExist(ObjectType.Column, "PredefinedPrescriptions", "DentalRecord_ID"))
            {
                DM.CreateField("PredefinedPrescriptions", "DentalRecord_ID");
            }        
        }

        [OpusDB(1771, OpusAppVer.Opus70, 1771, OPUS.Main.OpusBuild.General)]
        public void Update1771()
        {
            // Each stored query now begins with SET LANGUAGE "British English"; the doubled quotes
            // in the verbatim C# string become single double-quote characters in the SQL. In SQL
            // Server, that language reads date strings in day-month-year order, whatever the
            // login's default language.
            MSSQLDM.ExecuteSQL(@"UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE ""British English"" SELECT * FROM PivotEconomy WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null'  WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
            MSSQLDM.ExecuteSQL(@"UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE ""British English""  SELECT * FROM PivotDental WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");
            MSSQLDM.ExecuteSQL(@"UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE ""British English"" SELECT * FROM PivotBooking WHERE BookingStart Between @StartDate AND @Enddate or @StartDate is null'  WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");


            // The XML from each Staticvalues method is placed between single quotes in the
            // statement. The PivotPatient GUID matches the source inserted in Update1769, and the
            // other three match the sources from Update1759.
            MSSQLDM.ExecuteSQL(@"UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotPatient_NO() + "' WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' ");
            MSSQLDM.ExecuteSQL(@"UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotEconomy_NO() + "' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
            MSSQLDM.ExecuteSQL(@"UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotDental_NO() + "' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");
            MSSQLDM.ExecuteSQL(@"UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotBooking_NO() + "' WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");
        }

        [OpusDB(1772, OpusAppVer.Opus62, 1772, OPUS.Main.OpusBuild.General)]
        public void Update1772()
        {
            // Both SMS text columns are set through UpdateField to opVarchar with length 400.
            DM.UpdateField("SMS", "Message", FieldType.opVarchar, 400);
            DM.UpdateField("SMSText", "Text", FieldType.opVarchar, 400);
        }

        [OpusDB(1773, OpusAppVer.Opus70, 1773, OPUS.Main.OpusBuild.General)]
        public void Update1773()
        {
            // PredefinedPrescriptions is dropped when present and created again, so its rows are
            // lost and the column changes from Update1770 give way to whatever CreateTable
            // defines.
            if (DM.ObjectExist(ObjectType.Table, "PredefinedPrescriptions", "PredefinedPrescriptions"))
            {
                DM.DeleteTable("PredefinedPrescriptions");
            }
            
            DM.CreateTable("PredefinedPrescriptions");
		}

        [OpusDB(1774, OpusAppVer.Opus70, 1774, OPUS.Main.OpusBuild.General)]
        public void Update1774()
        {

            if (!DM.ObjectExist(ObjectType.Table, "TeacherActor", "TeacherActor"))
            {
                DM.CreateTable("TeacherActor");
            }

            if (!DM.ObjectExist(ObjectType.Table, "StudentActor", "StudentActor"))
            {
                DM.CreateTable("StudentActor");
            }
        }

        [OpusDB(1775, OpusAppVer.Opus70, 1775, OPUS.Main.OpusBuild.General)]
        public void Update1775()
        {
            if (!DM.ObjectExist(ObjectType.Column, "WorkerGroup", "EmployeeType"))
            {
                DM.CreateField("WorkerGroup", "EmployeeType");
            }
        }

        [OpusDB(1776, OpusAppVer.Opus70, 1776, OPUS.Main.OpusBuild.General)]
        public void Update1776()
        {
            if (!DM.ObjectExist(ObjectType.Column, "StudentActor", "Class"))
            {
                DM.CreateField("StudentActor", "Class");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "WorkerGroup_ID"))
            {
                DM.CreateField("EmployeeActor", "WorkerGroup_ID");
            }

        }

        [OpusDB(1777, OpusAppVer.Opus70, 1777, OPUS.Main.OpusBuild.General)]
        public void Update1777()
        {

        }


        [OpusDB(1780, OpusAppVer.Opus62, 1780, OPUS.Main.OpusBuild.General)]
        public void Update1780()
        {
            // Both views are created with no existence check, each time the step runs.
            DM.CreateView("BookingFromToday");
            DM.CreateView("PeriodFromToday");
        }

        [OpusDB(1781, OpusAppVer.Opus62, 1781, OPUS.Main.OpusBuild.General)]
        public void Update1781()
        {
        }


        [OpusDB(1782, OpusAppVer.Opus70, 1782, OPUS.Main.OpusBuild.General)]
        public void Update1782()
        {
            // HasDNumber is added before the Patient view and the two patient-number procedures
            // are created.
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "HasDNumber"))
            {
                DM.CreateField("MainActor", "HasDNumber");
            }

            DM.CreateView("Patient");
            DM.CreateSP("UpdatePatientNo");
            DM.CreateSP("InsertPatientNo");

            // DisplayedPersonalNo is dropped and re-added with no existence check, which clears
            // its values. RefreshViews runs last, after these column changes.
            DM.DeleteField("MainActor", "DisplayedPersonalNo");
            DM.CreateField("MainActor", "DisplayedPersonalNo");
            DM.RefreshViews();
        }

        [OpusDB(1783, OpusAppVer.Opus70, 1783, OPUS.Main.OpusBuild.General)]
        public void Update1783()
        {
            // Repeats the six procedure and view creations from the end of Update1743, this time
            // tagged Opus70.
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateView("Enterprise");
            DM.CreateView("Business");
        }



        [OpusDB(1786, OpusAppVer.Opus70, 1786, OPUS.Main.OpusBuild.General)]
        public void Update1786()
        {
            // Update1788 makes the same CreateSP call for SelectMainDataControlFiller.
            DM.CreateSP("SelectMainDataControlFiller");
        }


        [OpusDB(1788, OpusAppVer.Opus70, 1788, OPUS.Main.OpusBuild.General)]
        public void Update1788()
        {
            DM.CreateSP("SelectMainDataControlFiller");
        }

        [OpusDB(1789, OpusAppVer.Opus62, 1789, OPUS.Main.OpusBuild.General)]
        public void Update1789()
        {

            // The NoNAVResponseMessage handling matches Update1739, including the swallowed
            // exception when the default constraint is added.
            if (!DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage"))
            {
                DM.CreateTable("NoNAVResponseMessage");
            }
            if (DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage"))
            {
                DM.UpdateField("NoNAVResponseMessage", "MessageGUID", FieldType.opVarchar, 50);
                DM.UpdateField("NoNAVResponseMessage", "ExternalMessageTypeId", FieldType.opVarchar, 50);
                try
                {
                    MSSQLDM.ExecuteSQL("ALTER TABLE NoNAVResponseMessage ADD CONSTRAINT NoNAVResponseMessageGUID DEFAULT newid() FOR NoNAVResponseMessageGUID");
                }
                catch
                {
                }
            }
            // lnkBetalingEDI and its ToDisk column are ensured before the Type 50 update below,
            // which reads lnkBetalingEDI in its subquery.
            if (!DM.ObjectExist(ObjectType.Table, "lnkBetalingEDI", "lnkBetalingEDI"))
            {
                DM.CreateTable("lnkBetalingEDI");
            }
            if (!DM.ObjectExist(ObjectType.Column, "lnkBetalingEDI", "ToDisk"))
            {
                DM.CreateField("lnkBetalingEDI", "ToDisk");
            }

            //sätt typ 50 för betalningsrader som innehåller EDI-fil.
            MSSQLDM.ExecuteSQL(@"UPDATE Betaling SET Type = 50 WHERE (ID IN (SELECT BetalingID FROM lnkBetalingEDI WHERE (BetalingID = Betaling.ID)))");


            // These are the same four Setting calls as in Update1738.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 281, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 282, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 283, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 284, true);
        }

        [OpusDB(1790, OpusAppVer.Opus70, 1790, OPUS.Main.OpusBuild.General)]
        public void Update1790()
        {
            DM.CreateSP("UpdatePatient");
        }

        [OpusDB(1787, OpusAppVer.Opus62, 1787, OPUS.Main.OpusBuild.General)]
        public void Update1787()
        {
            // A Supply object is built with the database culture from MSSQLDM.LoginInfo and given
            // that same LoginInfo, then its social insurance update runs with the Search option;
            // Update1735 makes the identical call.
            Supply r = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            r.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Search);
        }

        [OpusDB(1736, OpusAppVer.Opus62, 1736, OPUS.Main.OpusBuild.General)]
        public void Update1736()
        {
            // Same Supply construction as Update1787, but it calls SpecialFunctionUpdateNoBehForm
            // instead.
            Supply r = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            r.SpecialFunctionUpdateNoBehForm();
        }

        [OpusDB(1735, OpusAppVer.Opus62, 1735, OPUS.Main.OpusBuild.General)]
        public void Update1735()
        {
            Supply r = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            r.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Search);            
        }

        [OpusDB(1734, OpusAppVer.Opus62, 1734, OPUS.Main.OpusBuild.General)]
        public void Update1734()
        {
            // Same Supply construction, used here to run the zip code update.
            Supply r = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            r.SpecialFunctionUpdateZipcode();
        }
    }
}
