/*
 * Brings a newly created database up to date by running update methods, each tagged with an OpusDB
 * attribute carrying a version and the builds it applies to. UpdateNewDB uses reflection to
 * collect the tagged public methods in FullDBVer order. It then calls InsertDBGenerate and invokes
 * each method whose build flags overlap CurrentBuild. The methods share one MSSQLDM and the
 * DataDBVersion given to the constructor, and either run T-SQL directly or pass the work to
 * Supply, a modifier or OpusUpdate under the same LoginInfo. The first failing method ends the
 * run.
 */
namespace OPUS.DataAccess
{
    using OPUS.Data.Main;
    using OPUS.DataAccess.Main;
    using OPUS.Main;
    using System;
    using System.Collections;
    using System.Data.SqlClient;
    using System.Reflection;

    internal class OpusUpdateNewDB
    {
        private DataDBVersion _objDataDBVersion;
        private MSSQLDM _objMSSQLDM;

        /// <summary>
        /// The IDM is cast to MSSQLDM at once, so any other IDM implementation fails here with
        /// InvalidCastException rather than inside an update.
        /// </summary>
        public OpusUpdateNewDB(DataDBVersion objDataDBVersion, IDM dm)
        {
            this._objDataDBVersion = objDataDBVersion;
            this._objMSSQLDM = (MSSQLDM)dm;
        }

        [OpusDB(1, OpusAppVer.Opus60, 1, OPUS.Main.OpusBuild.General)]
        public void NewUpdate0001_CreateApplication()
        {
            OPUS.Data.Main.ApplicationDS ds = new OPUS.Data.Main.ApplicationDS();
            // Adds one application row holding the current build as an int and the database
            // culture; it reaches the database only through UpdateApplicationToSource on the next
            // line.
            ds.Application.AddApplicationRow(1, new byte[0], "", (int)this.MSSQLDM.CurrentBuild, this.MSSQLDM.LoginInfo.DBCulture, false, "OpusProvider", "", 0, string.Empty, string.Empty);
            new ApplicationModifier { LoginInfo = this.MSSQLDM.LoginInfo }.UpdateApplicationToSource(ds);
        }

        [OpusDB(2, OpusAppVer.Opus60, 2, OPUS.Main.OpusBuild.General)]
        public void NewUpdate0002_ImportInsuranceList()
        {
            // Each update builds its own Supply from the login's database culture and the same
            // LoginInfo as the data manager.
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture) { 
                LoginInfo = this.MSSQLDM.LoginInfo
            };
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Add);
        }

        [OpusDB(3, OpusAppVer.Opus60, 3, OPUS.Main.OpusBuild.General)]
        public void NewUpdate0003_ImportFromSupply()
        {
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture) { 
                LoginInfo = this.MSSQLDM.LoginInfo
            };
            // These four calls run in this order; a throw from any of them skips the rest and
            // stops the whole run.
            supply.SpecialFunctionSetPermissionGroupDefault();
            supply.SpecialFunctionUpdateAppointmentBookText(eSpecialFunctionUpdateOption.Add);
            supply.SpecialFunctionUpdateBookingCategory();
            supply.SpecialFunctionUpdateZipcode();
        }

        /// <summary>
        /// Tagged Norway, so it runs only when CurrentBuild shares a bit with that flag.
        /// </summary>
        [OpusDB(4, OpusAppVer.Opus60, 4, OpusBuild.Norway)]
        public void NewUpdate0004_InsertSocialInsuranceOffices()
        {
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture) { 
                LoginInfo = this.MSSQLDM.LoginInfo
            };
            supply.SpecialFunctionUpdateSocialInsuranceOffices();
            supply.SpecialFunctionUpdateNoBehForm();
        }

        [OpusDB(5, OpusAppVer.Opus60, 5, OPUS.Main.OpusBuild.General)]
        public void NewUpdate0005_CreateNewAppointmentbook()
        {
            string cmddDbCommand = "";
            int lnErr = 0;
            string lsRetErrorMess = "";
            cmddDbCommand = "INSERT INTO [Office]([OfficeName]) \n";
            cmddDbCommand = cmddDbCommand + "VALUES('OPUS') \n";
            cmddDbCommand = cmddDbCommand + "Select @@Identity";
            this.MSSQLDM.ExecuteSQLScalar(cmddDbCommand, ref lnErr, ref lsRetErrorMess);
            cmddDbCommand = "INSERT INTO [Planner]([User_ID], [PlannerName], [TimePeriod], \n";
            cmddDbCommand = cmddDbCommand + "[RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource],  \n";
            cmddDbCommand = cmddDbCommand + "[ShowWeekday], [Colour], [Private],[BGColour],[Pridebar],[Fontname],[FontSize],[FontItalic],[FontBold]) \n";
            // Single quotes in the resource name are doubled so it stays one T-SQL string literal,
            // e.g. Main's becomes Main''s.
            cmddDbCommand = cmddDbCommand + "VALUES(NULL,'" + OPUS.DataAccess.Properties.Resources.strConvertFirstPlannerName.Replace("'", "''") + @"',10,6,0,1,1,0,0,0,3,0,'Arial',10,0,0)";
            this.MSSQLDM.ExecuteSQL(cmddDbCommand, ref lnErr, ref lsRetErrorMess);
        }

        [OpusDB(6, OpusAppVer.Opus60, 6, OPUS.Main.OpusBuild.General)]
        public void NewUpdate0006_ImportFromPriceList()
        {
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture) { 
                LoginInfo = this.MSSQLDM.LoginInfo
            };
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Add);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Add);
        }

        [OpusDB(7, OpusAppVer.Opus60, 7, OPUS.Main.OpusBuild.General)]
        public void NewUpdate0007_CreateSocialInsurance()
        {
            new CustomerModifier { LoginInfo = this.MSSQLDM.LoginInfo }.CreateSocialInsurance();
        }

        [OpusDB(9, OpusAppVer.Opus62, 9, OPUS.Main.OpusBuild.General)]
        public void NewUpdate0009_ActivateAudit()
        {
            // The INI table is created only when absent, so this works whether or not the table
            // already exists.
            if (!this.DM.ObjectExist(ObjectType.Table, "INI", "INI"))
            {
                this.DM.CreateTable("INI");
            }
            // Count(Audit) counts only non-null values, so Audit = 1 is inserted only when no such
            // value exists; the next statement likewise seeds a first entry only into an empty
            // Audit table.
            this.MSSQLDM.ExecuteSQL("IF ((SELECT Count(Audit) FROM INI) IN (0)) INSERT INTO INI (Audit) VALUES (1)");
            this.MSSQLDM.ExecuteSQL("IF ((SELECT Count(ID) FROM Audit) IN (0)) INSERT INTO Audit (TimeStamp, ClientId, SessionID, LoginID, TypeID, EventID, SeverityID, Comment, WorkerID, CompanyID, PatientID, TableID, RecordID, CodeID) VALUES (GETDATE(), 0,1,1,1,0,0,'Started Audit',0,0,0,0,0,0)");
        }

        [OpusDB(10, OpusAppVer.Opus62, 1680, OPUS.Main.OpusBuild.General)]
        public void NewUpdate0010_AddPivotRows()
        {
            // Fixed GUIDs let the UPDATEs below find these rows. Sources with ParameterType 1
            // filter on @StartDate and @Enddate, or return all rows when @StartDate is null; the
            // patient source takes no parameters. SET LANGUAGE fixes the session language, which
            // governs how date strings are read.
            this.MSSQLDM.ExecuteSQL("INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('01DDF3E0-D855-4243-8947-294C65349961','" + OPUS.DataAccess.Properties.Resources.frmPivotReport_PivotDental.Replace("'", "''") + "',1,null, 1, 'SET LANGUAGE \"British English\"  SELECT * FROM PivotDental WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null ') ");
            this.MSSQLDM.ExecuteSQL("INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('34EF725B-D4F9-4B4F-96D7-EB891A88F4AA','" + OPUS.DataAccess.Properties.Resources.frmPivotReport_PivotEconomy.Replace("'", "''") + "', 1, null, 1, 'SET LANGUAGE \"British English\" SELECT * FROM PivotEconomy WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null ') ");
            this.MSSQLDM.ExecuteSQL("INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('2C837B18-7495-4357-9AE4-EF8374200B2A','" + OPUS.DataAccess.Properties.Resources.frmPivotReport_PivotBooking.Replace("'", "''") + "',1, null, 1, 'SET LANGUAGE \"British English\" SELECT * FROM PivotBooking WHERE BookingStart Between @StartDate AND @Enddate or @StartDate is null  ') ");
            this.MSSQLDM.ExecuteSQL("INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('56DE0811-F681-48B6-8D76-1B3F68BE05B1','" + OPUS.DataAccess.Properties.Resources.frmPivotReport_PivotPatient.Replace("'", "''") + "',1, null, 0, 'SELECT * FROM PivotPatient ') ");
            // Column mappings are filled in a second pass by GUID, since the inserts above leave
            // them null; quotes are doubled as for the names.
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + OPUS.DataAccess.Staticvalues.PivotPatient_NO().Replace("'", "''") + "' WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' ");
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + OPUS.DataAccess.Staticvalues.PivotEconomy_NO().Replace("'", "''") + "' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + OPUS.DataAccess.Staticvalues.PivotDental_NO().Replace("'", "''") + "' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + OPUS.DataAccess.Staticvalues.PivotBooking_NO().Replace("'", "''") + "' WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");
        }

        [OpusDB(11, OpusAppVer.Opus71, 2741, OPUS.Main.OpusBuild.General)]
        public void NewUpdate0011_TBA()
        {
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture) { 
                LoginInfo = this.MSSQLDM.LoginInfo
            };
            supply.SpecialFunctionUpdateTba();
        }

        [OpusDB(12, OpusAppVer.Opus71, 3091, OpusBuild.Norway)]
        public void NewUpdate0012_InsuranceProviders()
        {
            // Hands the work to OpusUpdate.Update3091 with this run's version object and data
            // manager.
            new OpusUpdate(this.ObjDataDBVersion, this.DM).Update3091();
        }

        public DataDBVersion ObjDataDBVersion
        {
            get
            {
                return this._objDataDBVersion;
            }
        }

        private IDM DM
        {
            get
            {
                return this._objMSSQLDM;
            }
            set
            {
                this._objMSSQLDM = (MSSQLDM)value;
            }
        }

        private MSSQLDM MSSQLDM
        {
            get
            {
                return this._objMSSQLDM;
            }
        }

        public void UpdateNewDB()
        {
            // Methods are gathered before InsertDBGenerate, so a duplicate FullDBVer throws from
            // SortedList.Add before the database is touched.
            SortedList methods = this.GetMethods();
            this.DM.InsertDBGenerate();
            // GetValueList yields methods in ascending FullDBVer order, so updates run in version
            // order, not in declaration order.
            foreach (MethodInfo info in methods.GetValueList())
            {
                // A non-zero AND of the method's build flags with CurrentBuild means they share a
                // flag and the method runs; otherwise it is skipped without notice.
                if ((((OpusDBAttribute)Attribute.GetCustomAttribute(info, typeof(OpusDBAttribute))).OpusBuild & this.ObjDataDBVersion.CurrentBuild) > 0)
                {
                    try
                    {
                        // Invoked with no arguments, so every tagged method must be parameterless.
                        info.Invoke(this, null);
                    }
                    catch (Exception exception)
                    {
                        string reason = "";
                        // Collects one message per level of the InnerException chain; Invoke wraps
                        // the method's own exception in a TargetInvocationException, so the real
                        // cause appears from the second line on.
                        for (Exception current = exception; current != null; current = current.InnerException)
                        {
                            reason = reason + current.Message + "\n";
                        }
                        // Only the method name and the collected messages go into the new
                        // exception; no later update runs.
                        throw new Exception(string.Format("Method {0} failed and threw an exception.\nReason: {1}", info.Name, reason));
                    }
                }
            }
        }

        private SortedList GetMethods()
        {
            SortedList list = new SortedList();
            // GetMethods() without binding flags returns public methods only, so a non-public
            // method with the attribute is never found.
            foreach (MethodInfo info in this.GetType().GetMethods())
            {
                foreach (Attribute attribute in Attribute.GetCustomAttributes(info))
                {
                    if (attribute.GetType() == typeof(OpusDBAttribute))
                    {
                        list.Add(((OpusDBAttribute)attribute).FullDBVer, info);
                    }
                }
            }
            return list;
        }
    }
}
