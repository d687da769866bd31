/*
 * Holds the database conversion steps numbered 6031 through 6044, each a public method tagged with
 * an OpusDB attribute that carries its name, number, app version, a second number and a build
 * variant. Most steps build T-SQL text by string concatenation and run it through MSSQLDM, moving
 * rows from tables whose names end in Old, and from Logins, into the newer Actor, Office, Planner,
 * Room, Password and User tables. Several steps hand a DataSet or a call to a modifier or manager
 * object after setting its LoginInfo. The steps share no fields besides LoginInfo and MSSQLDM, but
 * some read rows that other steps or earlier tables must already hold, such as Employee,
 * EmployeeActor, BusinessActor, MainActor and dbgenerate.
 */
using System;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.Security.Cryptography;
using System.Text;
using System.Data;
using OPUS;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;
using OPUS.Main;


namespace OPUS.DataAccess
{
	internal partial class OpusConvert
	{
        /// <summary>
        /// Oppretter et kontor og knytter alle brukere til det
        /// </summary>
        [OpusDB("Convert6031Office", 6031, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6031Office()
        {
            // iError and strErrMsg are passed by ref to every MSSQLDM call in this method, and
            // nothing here reads them afterwards, so each later statement runs whatever an earlier
            // one reported.
            string strSQL = "";
            int iError = 0;
            string strErrMsg = "";
            // The INSERT and "Select @@Identity" go in one batch, so the scalar that comes back is
            // the identity value created for the new office; OfficeID keys every link, planner and
            // room inserted below.
            strSQL = "INSERT INTO [Office]([OfficeName]) \n";
            strSQL += "VALUES('OPUS') \n";
            strSQL += "Select @@Identity";
            int OfficeID = Convert.ToInt32(MSSQLDM.ExecuteSQLScalar(strSQL, ref iError, ref strErrMsg));

            //Legger til alle brukere til dette kontoret (lnkOfficeEmployee)
            strSQL = "INSERT INTO lnkEmployeeworksOffice(Employee_ID,Office_ID) \n";
            // One INSERT ... SELECT links every Employee row to the new office, with OfficeID
            // written into the text as a literal so each link row gets the same office.
            strSQL += "Select ActorID," + OfficeID.ToString() + " from Employee";
            MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);

            // Counts WorkerTableOld rows per TiMinuttersBok value. For example, 3 rows with 1 and
            // none with 0 give iBok5 = 3 and iBok10 = 0, which selects the single 10-minute
            // planner below.
            int iBok5 = Convert.ToInt32(MSSQLDM.ExecuteSQLScalar("SELECT Count(ID) FROM WorkerTableOld WHERE TiMinuttersBok = 1", ref iError, ref strErrMsg));
            int iBok10 = Convert.ToInt32(MSSQLDM.ExecuteSQLScalar("SELECT Count(ID) FROM WorkerTableOld WHERE TiMinuttersBok = 0", ref iError, ref strErrMsg));
        
            // Three cases: when both flag values occur, three planners are created with name
            // suffixes 05, 10 and 15; when only value 1 occurs, one 10-minute planner is created;
            // otherwise, including when WorkerTableOld has no rows at all, one 15-minute planner
            // is created.
            if(iBok5 > 0 && iBok10 > 0)
            {
                //Legger til en planner med tidsintervall 5 minutter
                strSQL = "INSERT INTO [Planner]([Office_ID], [User_ID], [PlannerName], [TimePeriod], \n";
                strSQL += "[RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource],  \n";
                strSQL += "[ShowWeekday], [Colour], [Private],[BGColour],[Pridebar],[Fontname],[FontSize],[FontItalic],[FontBold]) \n";
                // The VALUES list lines up with the column list by position: TimePeriod 5 (written
                // as 05), RowHeight 6, User_ID NULL, Fontname 'Arial', FontSize 10, and so on;
                // adding or reordering a column means editing both lists in all five planner
                // inserts.
                strSQL += "VALUES(" + OfficeID.ToString() + ",NULL,'" + Properties.Resources.strConvertFirstPlannerName + "05',05,6,0,1,1,0,0,0,3,0,'Arial',10,0,0)";
                MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);
                //Legger til en planner med tidsintervall 10 minutter
                strSQL = "INSERT INTO [Planner]([Office_ID], [User_ID], [PlannerName], [TimePeriod], \n";
                strSQL += "[RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource],  \n";
                strSQL += "[ShowWeekday], [Colour], [Private],[BGColour],[Pridebar],[Fontname],[FontSize],[FontItalic],[FontBold]) \n";
                strSQL += "VALUES(" + OfficeID.ToString() + ",NULL,'" + Properties.Resources.strConvertFirstPlannerName + "10',10,6,0,1,1,0,0,0,3,0,'Arial',10,0,0)";
                MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);
                //Legger til en planner med tidsintervall 15 minutter
                strSQL = "INSERT INTO [Planner]([Office_ID], [User_ID], [PlannerName], [TimePeriod], \n";
                strSQL += "[RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource],  \n";
                strSQL += "[ShowWeekday], [Colour], [Private],[BGColour],[Pridebar],[Fontname],[FontSize],[FontItalic],[FontBold]) \n";
                strSQL += "VALUES(" + OfficeID.ToString() + ",NULL,'" + Properties.Resources.strConvertFirstPlannerName + "15',15,6,0,1,1,0,0,0,3,0,'Arial',10,0,0)";
                MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);
            }
            else if(iBok5 > 0)
            {
                //Legger til en planner med tidsintervall 10 minutter
                strSQL = "INSERT INTO [Planner]([Office_ID], [User_ID], [PlannerName], [TimePeriod], \n";
                strSQL += "[RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource],  \n";
                strSQL += "[ShowWeekday], [Colour], [Private],[BGColour],[Pridebar],[Fontname],[FontSize],[FontItalic],[FontBold]) \n";
                // Only one planner exists in this case, so the resource name is used without a
                // suffix.
                strSQL += "VALUES(" + OfficeID.ToString() + ",NULL,'" + Properties.Resources.strConvertFirstPlannerName + "',10,6,0,1,1,0,0,0,3,0,'Arial',10,0,0)";
                MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);
            }
            else
            {
                //Legger til en planner med tidsintervall 15 minutter
                strSQL = "INSERT INTO [Planner]([Office_ID], [User_ID], [PlannerName], [TimePeriod], \n";
                strSQL += "[RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource],  \n";
                strSQL += "[ShowWeekday], [Colour], [Private],[BGColour],[Pridebar],[Fontname],[FontSize],[FontItalic],[FontBold]) \n";
                strSQL += "VALUES(" + OfficeID.ToString() + ",NULL,'" + Properties.Resources.strConvertFirstPlannerName + "',15,6,0,1,1,0,0,0,3,0,'Arial',10,0,0)";
                MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);
            }
            // Tests character positions 1 to 1000 of the STOLER string; every position that holds
            // '1' in at least one worker row gives one room and one resource numbered i. SUBSTRING
            // past the end of a string returns an empty string, so positions beyond the longest
            // STOLER create nothing, but every position still costs one count query.
            for(int i = 1;i <= 1000;i++)
            {
                //Sjekker om behandlingsrommet er i bruk
                strSQL = "Select Count(*)  \n";
                strSQL += "From WorkerTableOld  \n";
                strSQL += "WHERE SUBSTRING(STOLER," + i.ToString() + ",1) = '1' ";
                // The room is created only when the count is above zero. For example, STOLER
                // '0101' in any row creates rooms 2 and 4.
                if (Convert.ToInt32(MSSQLDM.ExecuteSQLScalar(strSQL, ref iError, ref strErrMsg)) > 0)
                {
                    //Oppretter Rommet
                    strSQL = "INSERT INTO [Room]([Office_ID], [RoomName], [Description]) \n";
                    strSQL += "VALUES(" + OfficeID.ToString() + ",'" + Properties.Resources.strConvertRoom + " " + i.ToString() + "','') \n";
                    strSQL += "Select @@Identity";
                    // The room insert returns its identity the same way as the office insert, and
                    // that ID becomes the new resource's Room_ID.
                    int iRoomID = Convert.ToInt32(MSSQLDM.ExecuteSQLScalar(strSQL, ref iError, ref strErrMsg));
                    //Oppretter tilhørende ressurs
                    strSQL = "INSERT INTO [Resource]([Room_ID], [ResourceName]) \n";
                    strSQL += "VALUES(" + iRoomID.ToString() + ",'" + Properties.Resources.strConvertChair + " " + i.ToString() + "') \n";
                    strSQL += "Select @@Identity";
                    int iResourceID = Convert.ToInt32(MSSQLDM.ExecuteSQLScalar(strSQL, ref iError, ref strErrMsg));
                    
                    //Knytter alle brukere til denne ressursene
                    strSQL = "INSERT INTO lnkEmployeeResource(Employee_ID,Resource_ID) \n";
                    // Links only the workers whose STOLER has '1' at position i and whose IDARKIV
                    // is not null, using the value dbo.GetNewBID returns for their ID; the inner
                    // join drops workers with no matching EmployeeActor row.
                    strSQL += "Select dbo.GetNewBID(ID) ," + iResourceID.ToString() + "  \n";
                    strSQL += "From WorkerTableOld inner join EmployeeActor   \n";
                    strSQL += "ON WorkerTableOld.ID = EmployeeActor.EmployeeLicenseID  \n";
                    strSQL += "WHERE SUBSTRING(STOLER," + i.ToString() + ",1) = '1' AND NOT IDARKIV IS NULL";
                    MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);
                }
            }
        }

        /// <summary>
        /// Oppdater passord til nye passordtabell (for brukere)
        /// </summary>
        [OpusDB("Convert6032EmployeePassword", 6032, OpusAppVer.Opus51, 32, OPUS.Main.OpusBuild.General)]
        public void Convert6032EmployeePassword()
        {
            // Same ref error pair as above; nothing in this method reads it after the calls.
            string strSQL = "";
            int iError = 0;
            string strErrMsg = "";

            //Henter ut aktuelle brukere med passord)
            strSQL =  "Select EmployeeActor.ActorID as ActorID,ActorPassword,PasswordType,TS_PasswordActor,Passord from  \n";
            strSQL += "WorkerTableOld inner join EmployeeActor   \n";
            strSQL += "ON WorkerTableOld.ID = EmployeeActor.EmployeeLicenseID  \n";
            strSQL +=  "left join PasswordActor On EmployeeActor.ActorID = PasswordActor.ActorID AND PasswordActor.PasswordType = 1";
            DataSet data = MSSQLDM.ExecuteSQLAdapter(strSQL, ref iError, ref strErrMsg);
            // "Table" is the name DataAdapter.Fill gives the first result table; the check skips
            // the loop when the DataSet holds no table.
            if(data.Tables.Contains("Table"))
            {
                foreach(DataRow dataRow in data.Tables["Table"].Rows)
                {
                    // DBNull.ToString() returns an empty string, so null and empty Passord values
                    // both skip encryption and keep whatever the join returned.
                    if(dataRow[4].ToString() != "")
                    {
                        // Writes the encrypted bytes over ActorPassword and sets PasswordType to 5
                        // in the in-memory row only, replacing the 1 that the join matched on.
                        Cryptography Crypt = new Cryptography();
                        Byte[] aEncPW = Crypt.EncryptToBytes(dataRow[4].ToString());
                        dataRow[1] = aEncPW;
                        dataRow[2] = 5;
                    }
                }
            }

            // The whole DataSet goes to UpdatePWToSourceByID, including rows the loop left
            // unchanged; which rows reach the database is decided there.
            EmployeeModifier DAO = new EmployeeModifier();
            DAO.LoginInfo = LoginInfo;
            DAO.UpdatePWToSourceByID(data);
        }
        
        /// <summary>
        /// Oppdater BusinessPassord (for firma, både uspesifiserte og privatpraksis          
        /// </summary>
        [OpusDB("Convert6033BusinessPassword", 6033, OpusAppVer.Opus51, 33, OPUS.Main.OpusBuild.General)]
        public void Convert6033BusinessPassword()
        {
            string strSQL = "";
            int iError = 0;
            string strErrMsg = "";

            //Henter ut aktuelle Firma med passord)
            strSQL = "Select BusinessActor.ActorID as ActorID,ActorPassword, 1 as PasswordType,TS_PasswordActor,Passord from  \n";
            strSQL += "CompanyTableOld inner join BusinessActor\n";
            strSQL += "ON CompanyTableOld.ID = BusinessActor.BusinessLicenseID\n";
            strSQL += "left join PasswordActor On BusinessActor.ActorID = PasswordActor.ActorID AND PasswordActor.PasswordType = 1\n";
            strSQL += "UNION ALL\n";
            strSQL += "Select BusinessActor.ActorID as ActorID,ActorPassword, 3 as PasswordType,TS_PasswordActor,passord3 from  \n";
            strSQL += "CompanyTableOld inner join BusinessActor\n";
            strSQL += "ON CompanyTableOld.ID = BusinessActor.BusinessLicenseID\n";
            strSQL += "left join PasswordActor On BusinessActor.ActorID = PasswordActor.ActorID AND PasswordActor.PasswordType = 3\n";
            strSQL += "UNION ALL\n";
            strSQL += "Select BusinessActor.ActorID as ActorID,ActorPassword, 4 as PasswordType,TS_PasswordActor,passord4 from  \n";
            strSQL += "CompanyTableOld inner join BusinessActor\n";
            strSQL += "ON CompanyTableOld.ID = BusinessActor.BusinessLicenseID\n";
            strSQL += "left join PasswordActor On BusinessActor.ActorID = PasswordActor.ActorID AND PasswordActor.PasswordType = 4\n";
            // Sorting by ActorID puts the rows of one business next to each other in the DataSet.
            strSQL += "ORDER BY ACTORID\n";
            DataSet data = MSSQLDM.ExecuteSQLAdapter(strSQL, ref iError, ref strErrMsg);
            if (data.Tables.Contains("Table"))
            {
                foreach (DataRow dataRow in data.Tables["Table"].Rows)
                {
                    // Only ActorPassword is replaced here; PasswordType keeps the constant 1, 3 or
                    // 4 from the query.
                    if (dataRow[4].ToString() != "")
                    {
                        Cryptography Crypt = new Cryptography();
                        Byte[] aEncPW = Crypt.EncryptToBytes(dataRow[4].ToString());
                        dataRow[1] = aEncPW;
                    }
                }
            }
            // As in 6032, the full DataSet is handed over after the in-memory changes.
            BusinessModifier DAO = new BusinessModifier();
            DAO.LoginInfo = LoginInfo;
            DAO.UpdatePWToSourceByID(data);
        }

        /// <summary>
        /// Oppretter bedriftsnavn fra profesjonsprofil-navn og knytter sammen med ansatte
        /// </summary>
        [OpusDB("Convert6034BusinessToEnterprise", 6034, OpusAppVer.Opus51, 34, OPUS.Main.OpusBuild.Sweden)]
        public void Convert6034BusinessToEnterprise()
        {
            string strSQL = "";
            int iError = 0;
            string strErrMsg = "";

            //Henter ut firmanavnene (for å unngå dubletter)
            strSQL = "Select DISTINCT " + (-12).ToString() + ",GETDATE(),1,0,Navn,\n";
            strSQL += "OrgNo, PostBankOrg,KontoOrg , TelefonOrg,FaxOrg,Adr1 ,Adr2 ,PostNr ,PostSted \n";
            strSQL += "From CompanyTableOld as CTO, MainActor\n";
            strSQL += "WHERE\n";
            strSQL += "MainActor.ActorID = CTO.IDARKIV AND\n";
            strSQL += "ActorID IN (SELECT IDArkiv FROM CompanyTableOld WHERE NOT IDArkiv IS NULL)\n";
            strSQL += "AND NOT Navn is null AND NOT OrgNo is null Order by Navn\n"; 
            DataSet data = MSSQLDM.ExecuteSQLAdapter(strSQL, ref iError, ref strErrMsg);
            // strCompanyName holds the name of the last row handled. Because the rows are sorted
            // by Navn, a match means the enterprise already exists: rows A, A, B create A once and
            // B once, and the second A row's phone and address are not used.
            string strCompanyName = "";
            if (data.Tables.Contains("Table"))
            {
                foreach (DataRow dataRow in data.Tables["Table"].Rows)
                {
                    if (strCompanyName == "")
                    {
                        strCompanyName = dataRow["Navn"].ToString();
                    }
                    else
                    {
                        if (strCompanyName == dataRow["Navn"].ToString())
                        {
                            //Ikke lag ny Enterprise om den allerede finnes (kan være "feil" med Registeret, for eksempel at
                            //enkelte brukere er knyttet til kjeder og andre ikke
                            continue;
                        }
                        else
                        {
                            strCompanyName = dataRow["Navn"].ToString();
                        }
                    }

                    // Inserts the enterprise as a MainActor with ActorType -12, and Select
                    // @@Identity in the same batch returns the new ActorID for the
                    // EnterpriseActor, Address and Phone rows.
                    strSQL = "INSERT INTO [MainActor]\n";
                    strSQL += "([ActorType], [RegDate], [Active], [CreationType], [CompanyName],[OrgNo], [AccountType], [AccountNumber])\n";
                    strSQL += "Values(\n";
                    strSQL += (-12).ToString() + ",\n";
                    strSQL += "GETDATE(),1,0, \n";
                    // Single quotes are doubled so that a name containing an apostrophe stays
                    // inside its string literal.
                    strSQL += "'" + dataRow["Navn"].ToString().Replace("'", "''") + "','" + DBFunctions.DBNullToSQLNull(dataRow["OrgNo"]) + "',\n";
                    // PostBankOrg goes into the text unquoted, so a null value has to become the
                    // SQL keyword null; any other value is written as its ToString() text.
                    if (Convert.IsDBNull(dataRow["PostBankOrg"]))
                    {
                        strSQL += "null ,\n";
                    }
                    else
                    {
                        strSQL += dataRow["PostBankOrg"].ToString() + ",\n";
                    }

                    // Both branches close the VALUES list: null is written as the keyword, and any
                    // other value is quoted and cast to varchar(20).
                    if (Convert.IsDBNull(dataRow["KontoOrg"]))
                    {
                        strSQL += "null ) \n";
                    }
                    else
                    {
                        strSQL += " CAST('" + dataRow["KontoOrg"].ToString().Replace("'", "''") + "' as varchar(20))) \n";
                    }
                    strSQL += "Select @@Identity";
                    int iNewEnterpriseID = Convert.ToInt32(MSSQLDM.ExecuteSQLScalar(strSQL, ref iError, ref strErrMsg));

                    
                    // The EnterpriseActor row reuses the new MainActor ID, and RegisteredOffice
                    // takes the PostSted value.
                    MSSQLDM.ExecuteSQL("INSERT INTO [EnterpriseActor]([ActorID],[RegisteredOffice]) VALUES(" + iNewEnterpriseID.ToString() + ",'" + dataRow["PostSted"].ToString().Replace("'", "''") + "')", ref iError, ref strErrMsg);

                    //Insert Address after CompanyTableOld
                    strSQL = "INSERT INTO [Address]([Actor_ID], \n";
                    strSQL += "[Priority], [Name], [Address1], \n";
                    strSQL += "[Address2], [City], [PostalCode])\n";
                    strSQL += "VALUES(" + iNewEnterpriseID.ToString() + ",1,'Enterprise' ,\n";
                    strSQL += "'" + dataRow["Adr1"].ToString().Replace("'", "''") + "',\n";
                    strSQL += "'" + dataRow["Adr2"].ToString().Replace("'", "''") + "',\n";
                    strSQL += "'" + dataRow["PostSted"].ToString().Replace("'", "''") + "',\n";
                    strSQL += "'" + dataRow["PostNr"].ToString().Replace("'", "''") + "')\n";
                    MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);

                    //Insert Fax after CompanyTableOld
                    if (!Convert.IsDBNull(dataRow["FaxOrg"]))
                    {
                        strSQL = "";
                        strSQL += "INSERT INTO Phone([Actor_ID],\n";
                        strSQL += " [PhoneType_ID],  [Priority], [DisplayedNumber])\n";
                        strSQL += "VALUES(" + iNewEnterpriseID.ToString() + ",3,3, \n";
                        strSQL += "'" + dataRow["FaxOrg"].ToString().Replace("'", "''") + "')\n";
                        MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);
                    }

                    //Insert Phone after CompanyTableOld
                    if (!Convert.IsDBNull(dataRow["TelefonOrg"]))
                    {
                        strSQL = "";
                        strSQL += "INSERT INTO Phone([Actor_ID],\n";
                        strSQL += " [PhoneType_ID],  [Priority], [DisplayedNumber])\n";
                        strSQL += "VALUES(" + iNewEnterpriseID.ToString() + ",1,1, \n";
                        strSQL += "'" + dataRow["TelefonOrg"].ToString().Replace("'", "''") + "')\n";
                        MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);
                    }
                }

                //Oppdater BusinessActor.Enterprise_ID med aktuell ID
                strSQL = "Update BusinessActor set Enterprise_ID = Enterprise.ActorID\n";
                strSQL += "From CompanyTableOld as CTO, MainActor,Enterprise\n";
                strSQL += "WHERE\n";
                strSQL += "CTO.NAVN = Enterprise.Companyname AND\n";
                strSQL += "BusinessActor.ActorID = CTO.IDARKIV AND\n";
                strSQL += "MainActor.ActorID = CTO.IDARKIV AND\n";
                strSQL += "MainActor.ActorID IN (SELECT IDArkiv FROM CompanyTableOld WHERE NOT IDArkiv IS NULL)\n";
                strSQL += " AND NOT Navn is null\n";
                MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg);
            }
        }

        /// <summary>
        /// Oppdater Flagg i Journal (avsluttet,halvert,vedlegg). Ble håndtert i Actor før,
        /// må ligge her når den nye kjente diagnosetabellen også skal inn.
        /// Åpningsregisteret blir bytter om på bit B og C i forhold til kjente diagnosetabellen.
        /// </summary>
        [OpusDB("Convert6035Journal", 6035, OpusAppVer.Opus51, 35, OPUS.Main.OpusBuild.General)]
        public void Convert6035Journal()
        {
            // Same ref error pair; nothing in this method reads it afterwards.
            string strSQL = "";
            int iError = 0;
            string strErrMsg = "";

            //Oppdaterer en og en kategori, må ta hver flagg for seg (bytter bit verdier så de blir tilsvarende den kjente diagnosetabellen
            for (int i = 1;i < 9;i++ )
            {
                strSQL = "Update journal set Surface = \n";
                strSQL += "CASE FL1 \n";
                strSQL += "    WHEN 1 THEN 3\n";
                strSQL += "    ELSE 0\n";
                strSQL += "END +\n";
                strSQL += "CASE FL2 \n";
                strSQL += "    WHEN 1 THEN 4\n";
                strSQL += "    ELSE 0\n";
                strSQL += "END +\n";
                strSQL += "CASE FL3\n";
                strSQL += "    WHEN 1 THEN 24\n";
                strSQL += "    ELSE 0\n";
                strSQL += "END +\n";
                strSQL += "CASE FL4\n";
                strSQL += "    WHEN 1 THEN 32\n";
                strSQL += "    ELSE 0\n";
                strSQL += "END +\n";
                strSQL += "CASE FL5\n";
                strSQL += "    WHEN 1 THEN 192\n";
                strSQL += "    ELSE 0\n";
                strSQL += "END\n";
                strSQL += "WHERE TANN BETWEEN 1" + i.ToString() + " AND 1" + i.ToString();
                strSQL += " OR TANN BETWEEN 5" + i.ToString() + " AND 5" + i.ToString() + "\n";
                MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);
            }

            // Teeth 21 to 28 and 61 to 68 use the same values as 11 to 18 except that FL2 and FL4
            // swap, giving 32 and 4; this is the only difference between the two ranges.
            strSQL = "Update journal set Surface = \n";
            strSQL += "CASE FL1 \n";
            strSQL += "    WHEN 1 THEN 3\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL2 \n";
            strSQL += "    WHEN 1 THEN 32\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL3\n";
            strSQL += "    WHEN 1 THEN 24\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL4\n";
            strSQL += "    WHEN 1 THEN 4\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL5\n";
            strSQL += "    WHEN 1 THEN 192\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END\n";
            strSQL += "WHERE TANN BETWEEN 21 AND 28 OR TANN BETWEEN 61 AND 68\n";
            MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);

            // Teeth 31 to 38 and 71 to 78 give FL1 768 and FL5 3, with FL2 32 and FL4 4. For
            // example FL1 = 1 and FL5 = 1 give 771.
            strSQL = "Update journal set Surface = \n";
            strSQL += "CASE FL1 \n";
            strSQL += "    WHEN 1 THEN 768\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL2 \n";
            strSQL += "    WHEN 1 THEN 32\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL3\n";
            strSQL += "    WHEN 1 THEN 24\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL4\n";
            strSQL += "    WHEN 1 THEN 4\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL5\n";
            strSQL += "    WHEN 1 THEN 3\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END\n";
            strSQL += "WHERE TANN BETWEEN 31 AND 38 OR TANN BETWEEN 71 AND 78\n";
            MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);

            // Teeth 41 to 48 and 81 to 88 keep 768 and 3 for FL1 and FL5 but swap FL2 and FL4 back
            // to 4 and 32. Journal rows with TANN outside the four ranges keep their Surface.
            strSQL = "Update journal set Surface = \n";
            strSQL += "CASE FL1 \n";
            strSQL += "    WHEN 1 THEN 768\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL2 \n";
            strSQL += "    WHEN 1 THEN 4\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL3\n";
            strSQL += "    WHEN 1 THEN 24\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL4\n";
            strSQL += "    WHEN 1 THEN 32\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END +\n";
            strSQL += "CASE FL5\n";
            strSQL += "    WHEN 1 THEN 3\n";
            strSQL += "    ELSE 0\n";
            strSQL += "END\n";
            strSQL += "WHERE TANN BETWEEN 41 AND 48 OR TANN BETWEEN 81 AND 88\n";
            MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);

        }

        /// <summary>
        /// Opretter pris i journal for journalinnslag der datoen er eldre enn datoen for sist kjøring (SistGenDate)
        /// </summary>
        [OpusDB("Convert6036JournalTakstid", 6036, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6036JournalTakstid()
        {
            int iError = 0;
            string strErrMsg = "";
            // Takes the earliest revdate in dbgenerate and parses it back from its ToString()
            // text. When the table is empty, MIN returns null, the text is empty, and
            // DateTime.Parse throws FormatException before the update runs.
            DateTime SistGenDate = DateTime.Parse(MSSQLDM.ExecuteSQLScalar("Select min(revdate) from dbgenerate", ref iError, ref strErrMsg).ToString()); 
            // Only journal rows dated strictly before that date get internalcode and priceCode set
            // to their own takstId; later rows are left alone.
            string strSQL = "Update journal Set internalcode = takstId , priceCode =takstId\n";
            strSQL += "where Dato < " + OPUS.General.Functions.GetSQLDate(SistGenDate);
            MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);
        }

        /// <summary>
        /// Knytter sammen Bedrift fra brukeren til kundene
        /// </summary>
        [OpusDB("Convert6037lnkCustomerEmployee", 6037, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6037lnkCustomerEmployee()
        {
            string strSQL = "";
            int iError = 0;
            string strErrMsg = "";

            // An UPDATE ... FROM that sets each CustomerActor whose ActorID equals a
            // PasientTableOld ID to the values dbo.GetNewBID and dbo.GetNewRID return for the BID
            // and RID there. The join to WorkerTableOld limits it to rows whose BID exists as a
            // worker ID.
            strSQL = "Update CustomerActor set RespEmployee_ID = dbo.GetNewBID(BID), RespBusiness_ID = dbo.GetNewRID(RID)  \n";
            strSQL += "From CustomerActor, PasientTableOld, WorkerTableOld\n";
            strSQL += "WHERE CustomerActor.ActorID = PasientTableOld.ID AND PasientTableOld.BID = WorkerTableOld.ID\n";
            
            MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);
        }
        
        /// <summary>
        /// Oppdater BusinessActor.TVRNo med SisteTVRNr
        /// </summary>
        [OpusDB("Convert6038SisteTVRNr", 6038, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.Sweden)]
        public void Convert6038SisteTVRNr()
        {
            string strSQL = "";

            // Uses its own connection and transaction instead of MSSQLDM, so the update is
            // committed as a whole or rolled back when any exception is thrown, and the exception
            // then goes on to the caller.
            SqlConnection SQLCon = new SqlConnection(LoginInfo.ConnectionString);
            SQLCon.Open();
            SqlTransaction SQLTrans;
            SQLTrans = SQLCon.BeginTransaction();
            try
            {
                // Copies SisteTVRNr into TVRNo for each BusinessActor whose ActorID equals a
                // CompanyTableOld IDArkiv.
                strSQL = "Update BusinessActor set TVRNo = SisteTVRNr \n";
                strSQL += "From BusinessActor, CompanyTableOld WHERE BusinessActor.ActorID = CompanyTableOld.IDArkiv";

                SqlCommand SQLCom = new SqlCommand(strSQL, SQLCon, SQLTrans);
                // For SqlCommand, a CommandTimeout of 0 means the update may run without a time
                // limit.
                SQLCom.CommandTimeout = 0;
                SQLCom.CommandType = CommandType.Text;
                int iRowsAffected = SQLCom.ExecuteNonQuery();
                SQLTrans.Commit();
            }
            catch (Exception e)
            {
                SQLTrans.Rollback();
                throw e;
            }
            finally
            {
                // The finally block runs after both commit and rollback and closes the connection
                // when it is Open or Broken.
                if (SQLCon.State == ConnectionState.Open)
                {
                    SQLCon.Close();
                }
                else if (SQLCon.State == ConnectionState.Broken)
                {
                    SQLCon.Close();
                }
            }
        }
        
        /// <summary>
        /// Convert freetextrecord to ActorFreeTextRecord
        /// </summary>
        [OpusDB("Convert6039_ActorFreeTextRecord", 6039, OpusAppVer.Opus51, 39, OPUS.Main.OpusBuild.General)]
        public void Convert6039_ActorFreeTextRecord()
        {
            string strSQL = "";
            int iError = 0;
            string strErrMsg = "";

            // strSQL starts empty, so += builds the statement from the start. It copies each
            // non-null FUNN text into ActorFreeTextRecord for PasientTableOld rows whose ID
            // matches a MainActor ActorID.
            strSQL += "INSERT INTO ActorFreeTextRecord([ActorID],\n";
            strSQL += " [FreeTextRecord])\n";
            strSQL += "Select  ActorID,FUNN\n";
            strSQL += "From PasientTableOld,MainActor\n";
            strSQL += "Where ActorID = PasientTableOld.ID AND not FUNN is Null";
            MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);

        }
        
        /// <summary>
        /// Convert rememberNotes to ActorRememberNotes
        /// </summary>
        [OpusDB("Convert6040_ActorRememberNotes", 6040, OpusAppVer.Opus51, 40, OPUS.Main.OpusBuild.General)]
        public void Convert6040_ActorRememberNotes()
        {
            string strSQL = "";
            int iError = 0;
            string strErrMsg = "";

            // Same pattern as 6039, copying non-null HUSK text into ActorRememberNotes.
            strSQL += "INSERT INTO ActorRememberNotes([ActorID],\n";
            strSQL += " [RememberNotes])\n";
            strSQL += "Select  ActorID,HUSK\n";
            strSQL += "From PasientTableOld,MainActor\n";
            strSQL += "Where ActorID = PasientTableOld.ID AND not HUSK is Null";
            MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);
        }

        /// <summary>
        /// Importer Finsk prisliste
        /// </summary>
        [OpusDB("Convert6041_InsuranceListFi", 6041, OpusAppVer.Opus51, 41, OPUS.Main.OpusBuild.Finland)]
        public void Convert6041_InsuranceListFi()
        {
            // The import itself is done by DBManager.ImportInsuranceRates; the three price list
            // steps differ only in the OpusBuild value passed and in their attribute.
            DBManager DM = new DBManager(LoginInfo);
            DM.ImportInsuranceRates(OpusBuild.Fi);
        }

        
        /// <summary>
        /// Importer Norsk prisliste
        /// </summary>
        [OpusDB("Convert6042_InsuranceListNo", 6042, OpusAppVer.Opus51, 42, OPUS.Main.OpusBuild.Norway)]
        public void Convert6042_InsuranceListNo()
        {
            // Same import as 6041, passing OpusBuild.Nor.
            DBManager DM = new DBManager(LoginInfo);
            DM.ImportInsuranceRates(OpusBuild.Nor);
        }
        
        /// <summary>
        /// Importer svensk prisliste
        /// </summary>
        [OpusDB("Convert6043_InsuranceListSe", 6043, OpusAppVer.Opus51, 43, OPUS.Main.OpusBuild.Sweden)]
        public void Convert6043_InsuranceListSe()
        {
            // Same import as 6041, passing OpusBuild.Se.
            DBManager DM = new DBManager(LoginInfo);
            DM.ImportInsuranceRates(OpusBuild.Se);
        }

        
        /// <summary>
        /// Konverterer Logins til nye brukere med tilgangsgrupper
        /// </summary>
        [OpusDB("Convert6044_LoginsToUsers", 6044, OpusAppVer.Opus51, 44, OPUS.Main.OpusBuild.General)]
        public void Convert6044_LoginsToUsers()
        {
            string strSQL = "";
            int iError = 0;
            string strErrMsg = "";

            //Henter ut Alle Logins til nye Users tabell på Applikasjonsserveren
            strSQL = "SELECT [Logins_ID], [Name], [Username], [Password], [Role], [WID],dbo.GetNewBID(WID) as Employee_ID, [Authority] FROM [Logins]"; 
            DataSet data = MSSQLDM.ExecuteSQLAdapter(strSQL, ref iError, ref strErrMsg);

            // SpecialFunctionSetPermissionGroupDefault is called once, before the loop inserts any
            // lnkUserUserGroup row.
            Supply supp = new Supply(MSSQLDM.LoginInfo.DBCulture);
            supp.LoginInfo = LoginInfo;
            supp.SpecialFunctionSetPermissionGroupDefault();
            if (data.Tables.Contains("Table"))
            {
                // Collects one " WHEN oldLoginID THEN newUserID" clause per login for a single SMS
                // update after the loop. For example, logins 7 and 9 becoming users 101 and 102
                // give " WHEN 7 THEN 101 WHEN 9 THEN 102".
                string strSMSCase = "";
                //Legger til ny bruker for hver Login
                foreach (DataRow dataRow in data.Tables["Table"].Rows)
                {
                    //Må først opprette et nytt ExternalUser (ID til dette brukes i User)
                    string strExternalUserPassword = "";
                    // A null or empty password stays "", and any other value is encrypted to a
                    // string here, unlike the byte form used in 6032 and 6033.
                    if (dataRow["Password"].ToString() != "")
                    {
                        Cryptography Crypt = new Cryptography();
                        strExternalUserPassword = Crypt.EncryptToString(dataRow["Password"].ToString());
                    }
                    ExternalUserModifier UMU = new ExternalUserModifier();
                    UMU.LoginInfo = LoginInfo;
                    // The ExternalUser ID returned here is required by InsertUser, so this insert
                    // has to come first.
                    int iExternalUserID = UMU.InsertExternalUser(dataRow["Username"].ToString(), dataRow["Name"].ToString(), strExternalUserPassword);

                    //Opretter User + knytter opp mot Employee
                    UserModifier UM = new UserModifier();
                    UM.LoginInfo = LoginInfo;
                    // Username is passed for two parameters, and the DataRow values go in as
                    // objects, so DBNull reaches InsertUser unchanged.
                    int iUserID = UM.InsertUser(iExternalUserID, dataRow["Employee_ID"], dataRow["Name"], dataRow["Username"], dataRow["Username"], System.DBNull.Value, System.DBNull.Value, true, System.DBNull.Value);

                    //Oppdater SMS.UID med den nye UserID
                    strSMSCase += " WHEN " + dataRow["Logins_ID"].ToString() + " THEN " + iUserID.ToString();

                    //Knytter brukeren til aktuelle tilgangsgrupper
                    Guid UserGroupID;
                    // int.Parse throws on a null or non-numeric Role, because DBNull.ToString() is
                    // empty; that ends the loop and skips the SMS update for all logins.
                    int iRole = int.Parse(dataRow["Role"].ToString());
                    // Roles 1, 2 and 3 each pick one fixed group GUID; any other role goes to
                    // continue, which also skips the Authority check below.
                    switch (iRole)
                    {
                        case 1: 
                            UserGroupID = new Guid("DDA0F131-CCDC-4620-A697-B46C099EBAC4"); //Access
                            break;
                        case 2: 
                            UserGroupID = new Guid("43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC"); //Editor
                            break;
                        case 3: 
                            UserGroupID = new Guid("47407350-7DEB-41FA-AA4B-6CFEDA0233E9"); //Operator
                            break;
                        default:
                            continue;
                    }

                    strSQL  ="INSERT INTO [lnkUserUserGroup]([User_ID], [UserGroup_GUID])\n";
                    strSQL += "VALUES(" + iUserID.ToString() + ",'" + UserGroupID.ToString() + "')";
                    MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);


                    // Authority 1 adds a second link to a fixed group in addition to the role
                    // group; Authority is parsed the same way as Role and throws the same way.
                    if (int.Parse(dataRow["Authority"].ToString()) == 1) //Admin
                    {
                        UserGroupID = new Guid("37ACBA6D-1CA1-4FEA-A508-24A4EFED411D"); //Admin
                        strSQL  ="INSERT INTO [lnkUserUserGroup]([User_ID], [UserGroup_GUID])\n";
                        strSQL += "VALUES(" + iUserID.ToString() + ",'" + UserGroupID.ToString() + "')";
                        MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);
                    }
                }
                // The update is skipped when no clause was collected, because a simple CASE with
                // no WHEN is not valid T-SQL.
                if (strSMSCase != "")
                {
                    // ELSE UID leaves SMS rows whose UID matches no Logins_ID unchanged.
                    strSQL = "Update SMS set UID = CASE UID" + strSMSCase + " ELSE UID END";
                    MSSQLDM.ExecuteSQL(strSQL, ref iError, ref strErrMsg, 0);
                }
            }
        }


	}
}
