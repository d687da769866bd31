/*
 * Runs the database conversion steps of an upgrade and lets a caller run any one of them by method
 * name or by order number. Each step is a public method marked with an OpusDB attribute that
 * carries its name, order number and build flags; InvokeMethod finds the step through reflection,
 * runs it and records a ConvertRun event through the data manager. Steps either send raw SQL
 * through the data manager, cast to MSSQLDM, or open their own SqlConnection and transaction for
 * the multi-statement actor migrations. Later steps rely on earlier ones: 6002 renames Pasient,
 * Company and Worker to ...TableOld tables, and 6006 to 6009 read those tables. The helper objects
 * OpusSP, OpusView, DBFetcher and DBModifier are created on first access and share the login info
 * and the data manager's DB.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
// ReSharper disable once InconsistentNaming
    /// OPUS Konverterings metoder
    /// </summary>
    internal partial class OpusConvert
    {
        #region Private Variables

        #region General

        /// <summary>
        /// Login info handed to the constructor; it supplies the connection string for steps that
        /// open their own connection, and it is passed on to the helpers when they are created.
        /// </summary>
        private LoginInfo _objLoginInfo;

	    /// <summary>
	    /// Backing fields for the lazily created helpers; they stay null until the matching
	    /// property is first read.
	    /// </summary>
	    private OpusSP _objOpusSP;
		private OpusView _objOpusView;
        #endregion

        #region DBManager
        private DBFetcher _objDBFetcher;
        private DBModifier _objDBModifier;
        /// <summary>
        /// Data manager handed to the constructor. The MSSQLDM property casts it to MSSQLDM, so
        /// every step that uses that property throws InvalidCastException on first use if another
        /// IDM implementation is passed in.
        /// </summary>
        private IDM _objDM;
        #endregion

        #region Spesial
        #endregion
        #endregion

        #region Public

        #region Convert5000
        /// <summary>
        /// Merker alle ueksporterte journaler fram til siste eksportdato som eksportert
        /// </summary>
        [OpusDB("Convert5000", 5000, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public  void Convert5000()
        {
            // Both values are passed by ref to every SQL call below, and each call overwrites
            // them, so they only ever hold the outcome of the latest statement.
            int intRecordsAffected = 0;
            string strMessage = "";
            DataRow dRow;
            DataSet dsEx;
            int rid;
            DateTime exDate = new DateTime();
            bool dateExist = false;

            // Handles each company on its own: it finds the latest Dato among that company's
            // journals that already have an EcoExport_ID, then stamps EcoExport_ID = -1 on the
            // still-unexported entries up to and including that day that have KODE 2100, Status
            // 'U' and a nonzero Hon.
            string strSQL = "SELECT ID FROM Company";
            DataSet ds = MSSQLDM.ExecuteSQLAdapter(strSQL, ref intRecordsAffected, ref strMessage);
            // DataAdapter.Fill names the first result set "Table", so this check skips everything
            // when the query returned no result set.
            if (ds.Tables.Contains("Table"))
            {
                foreach (DataRow dr in ds.Tables["Table"].Rows)
                {
                    // Reset for each company so that a date found for an earlier company does not
                    // trigger an update for this one; exDate itself is not cleared, so only this
                    // flag guards it.
                    dateExist = false;
                    rid = (int)dr["ID"];
                    strSQL = "SELECT MAX(Dato) AS exDate FROM Journal WHERE NOT EcoExport_ID IS NULL AND RID = " + rid;
                    dsEx = MSSQLDM.ExecuteSQLAdapter(strSQL, ref intRecordsAffected, ref strMessage);
                    if (dsEx.Tables.Contains("Table"))
                    {
                        // MAX always returns exactly one row, so Rows[0] exists. The value is
                        // DBNull when the company has no exported journals, and then the company
                        // is skipped.
                        dRow = dsEx.Tables["Table"].Rows[0];
                        if (dRow["exDate"] != System.DBNull.Value)
                        {
                            exDate = (DateTime)dRow["exDate"];
                            dateExist = true;
                        }
                    }
                    if (dateExist)
                    {
                        // The cutoff is set to 23:59:59 on the day of the latest export, so
                        // unexported entries later on that same day are also marked. For example,
                        // if the last export fell at 10:15, entries at 18:00 that day are
                        // included. rid is an int, so the concatenation only ever inserts digits.
                        strSQL = "UPDATE Journal SET EcoExport_ID = -1 WHERE EcoExport_ID IS NULL AND KODE IN (2100) AND Status = 'U' AND Hon <> 0 AND Dato <= " + OPUS.General.Functions.GetSQLDate(new DateTime(exDate.Year, exDate.Month, exDate.Day, 23, 59, 59)) + " AND RID = " + rid;
                        MSSQLDM.ExecuteSQL(strSQL, ref intRecordsAffected, ref strMessage);
                    }
                }
            }
        }
        #endregion

        #region Constructor and Destructor


        /// <summary>
        /// Only stores the data manager and login info; no database work happens until a step or a
        /// helper property is used.
        /// </summary>
        internal OpusConvert(IDM idm, LoginInfo loginInfo)
        {
            _objDM = idm;
            _objLoginInfo = loginInfo;
        }
        #endregion

        #endregion

        #region Properties

        #region General

        /// <summary>
        /// <seealso cref="OPUS.General.LoginInfo"/>
        /// </summary>
        private LoginInfo LoginInfo
        {
            get { return _objLoginInfo; }
        }

	    private OpusSP OpusSP
	    {
		    get
		    {
			    // Created on first read from the data manager's DB. Setting the property to null
			    // makes the next read build a new instance.
			    if (_objOpusSP == null)
			    {
				    _objOpusSP = new OpusSP(_objDM.DB);
			    }
			    return _objOpusSP;
		    }
		    set { _objOpusSP = value; }
	    }

		private OpusView OpusView
		{
			get
			{
				if (_objOpusView == null)
				{
					// Unlike OpusSP, the view builder also receives the login info.
					_objOpusView = new OpusView(_objDM.DB, LoginInfo);
				}
				return _objOpusView;
			}
			set { _objOpusView = value; }
		}

        #endregion

        #region DBManager
        /// <summary>
        /// <seealso cref="DBManager.DBFetcher"/>
        /// </summary>
        private DBFetcher DBFetcher
        {
            get
            {
                if (_objDBFetcher == null)
                {
                    // The fetcher gets the login info right after construction, before any caller
                    // can use it.
                    _objDBFetcher = new DBFetcher();
                    _objDBFetcher.LoginInfo = LoginInfo;
                }
                return _objDBFetcher;
            }
            set { _objDBFetcher = value; }
        }

        /// <summary>
        /// <seealso cref="DBManager.DBModifier"/>
        /// </summary>
        private DBModifier DBModifier
        {
            get
            {
                if (_objDBModifier == null)
                {
                    // Built the same way as the fetcher. Convert6004AddPreDef and AddPreDefValue
                    // write predefined values through it.
                    _objDBModifier = new DBModifier();
                    _objDBModifier.LoginInfo = LoginInfo;
                }
                return _objDBModifier;
            }
            set { _objDBModifier = value; }
        }

        #endregion

        #region Spesial

        #endregion

        #endregion

        #region Methods

        #region Private
        /// <summary>
        /// Henter alle metoder som inkluderer OpusDBAttribute
        /// </summary>
        /// <returns>SortedList, Nøkkel er metodens OrderNum, Value er selve metoden</returns>
        private SortedList GetMethods()
        {
            // The list is keyed by OrderNum, so GetValueList returns the steps in ascending order.
            // Two steps with the same OrderNum make SortedList.Add throw ArgumentException.
            SortedList list = new SortedList();
            OpusDBAttribute attribute;
            // GetMethods() with no binding flags returns only public methods, so a private method
            // with the attribute is never found.
            MethodInfo[] methods = GetType().GetMethods();
            foreach (MethodInfo method in methods)
            {
                foreach (Attribute attr in Attribute.GetCustomAttributes(method))
                {
                    // If we find it add it to the list
                    if (attr.GetType() == typeof (OpusDBAttribute))
                    {
                        attribute = (OpusDBAttribute) attr;
                        list.Add(attribute.OrderNum, method);
                    }
                }
            }
            return list;
        }

        /// <summary>
        /// Henter en metode av navn
        /// </summary>
        /// <param name="MethodName">Navn på metoden som skal hentes</param>
        /// <returns>MethodInfo</returns>
        private MethodInfo GetMethod(string MethodName)
        {
            // Returns null when no public method has this name, and throws AmbiguousMatchException
            // when several public overloads share it.
            return GetType().GetMethod(MethodName);
        }

        #endregion

        #region Public

        #region Methods for invoking

        /// <summary>
        /// Henter en convert metode av navn og utfører den
        /// </summary>
        /// <param name="methodName"></param>
        public void InvokeMethod(string methodName)
        {
            // An unknown name leaves _objMethods null, so the attribute lookup on the next line
            // throws before any step runs.
            MethodInfo _objMethods = GetMethod(methodName);
            // OpusBuild is a flag mask. The step runs only when its flags share at least one bit
            // with the database's current build; otherwise the method returns without running
            // anything or logging an event.
            OpusDBAttribute attribute = (OpusDBAttribute) Attribute.GetCustomAttribute(_objMethods, typeof (OpusDBAttribute));
            //Utfør convert
            if ((attribute.OpusBuild & MSSQLDM.DB.CurrentBuild) > 0)
                try
                {
                    // NoLog is switched on only while the step runs, and it is reset on both the
                    // success and the failure path so that later data manager work is logged
                    // again.
                    _objDM.NoLog = true;
                    _objMethods.Invoke(this, null);
                    // Records the run as a ConvertRun event, with the method name, the order
                    // number as text and the current application and database versions.
                    _objDM.UpdateDBEvents(_objDM.DBGenerateID, methodName, DBEventType.ConvertRun, attribute.OrderNum.ToString(), true, "", (short) _objDM.DB.CurrentAppVer, _objDM.DB.CurrentDBVer, "", 0);
                    _objDM.NoLog = false;
                }
                catch (Exception ex)
                {
                    _objDM.NoLog = false;
                    // Marks the upgrade as not OK on the DB object before wrapping the error. The
                    // OpusException carries the step name and order number so the caller can tell
                    // which step failed.
                    _objDM.DB.UpdateOK = false;
                    throw new OpusException(attribute.Name, OpusExceptionType.ConvertRun, OpusExceptionSubType.ConvertMethodNameFailed, ex, attribute.OrderNum);
                }
        }
        /// <summary>
        /// Henter en convert metode av Version OrderNum og utfører den
        /// </summary>
        /// <param name="methodOrderNum"></param>
        public void InvokeMethod(short methodOrderNum)
        {
            // Unlike the name overload, this one does not check build flags, does not toggle NoLog
            // and leaves UpdateOK unchanged when a step fails.
            SortedList _objMethodList = GetMethods();
            OpusDBAttribute attribute;

            // Walks the steps in ascending order and stops at the first OrderNum match. If nothing
            // matches, it returns without doing anything.
            foreach (MethodInfo _objMethod in _objMethodList.GetValueList())
            {
                attribute = (OpusDBAttribute) Attribute.GetCustomAttribute(_objMethod, typeof (OpusDBAttribute));
                if (attribute.OrderNum == methodOrderNum)
                {
                    try
                    {
                        _objMethod.Invoke(this, null);
                        _objDM.UpdateDBEvents(_objDM.DBGenerateID, attribute.Name, DBEventType.ConvertRun, attribute.OrderNum.ToString(), true, "", (short)_objDM.DB.CurrentAppVer, _objDM.DB.CurrentDBVer, "", 0);
                        return;
                    }
                    catch (Exception ex)
                    {
                        // Invoke wraps an exception thrown by the step in a
                        // TargetInvocationException, so the step's own error is that exception's
                        // inner exception.
                        throw new OpusException(attribute.Name, OpusExceptionType.ConvertRun, OpusExceptionSubType.ConvertMethodNameFailed, ex, attribute.OrderNum);
                    }
                }
            }
        }
        #endregion

        internal void AddPreDefValue(DataTable dt, int id)
        {
            DataTable dtNew;
            // Clone copies only the schema, so dtNew starts empty and receives at most the first
            // row whose ID matches. When no row matches, an empty table is passed on.
            dtNew = dt.Clone();
            foreach (DataRow dr in dt.Rows)
            {
                // The comparison uses text, so it works whatever numeric type the ID column has;
                // for example, an id of 7 matches a cell holding 7 as int or as long.
                if (dr["ID"].ToString() == id.ToString())
                {
                    dtNew.ImportRow(dr);
                    break;
                }
            }
            DBModifier.UpdatePreDef(dtNew);
        }
        internal void AddPreDefValue(DataTable dt)
        {
            // Passes the whole table on, with no filtering.
            DBModifier.UpdatePreDef(dt);
        }

        #region Database methods
        private MSSQLDM MSSQLDM
        {
            get
            {
                // The data manager is cast on every access. The setter replaces the shared _objDM,
                // which also changes what InvokeMethod logs through.
                return (MSSQLDM)_objDM;
            }
            set
            {
                _objDM = value;
            }
        }
        #endregion

        #region OPUS 6.0
/// <summary>
/// OPUS 6.0 - Denne Convert metoden sletter alle pasienter som er merket med Test=1
/// og alle journaler, avtaler, gruppekoblinger og periodontiske tabeller tilknyttet de
/// pasientene. Sist tar den også å konverterer '-karakteren til ´ i noen fritekst
/// felt
/// </summary>
        [OpusDB("Convert6000DeleteTestPatient", 6000, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6000DeleteTestPatient()
        {
            int recordsAffected = 0;
            string strMessage = "";
            // Child rows are removed before the Pasient rows. The subqueries pick the test
            // patients from Pasient, so deleting Pasient first would leave them empty and the
            // dependent rows would stay.
            MSSQLDM.ExecuteSQL("Delete from Journal where Test = 1", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("Delete from TimeAvtale where PID in (Select ID from Pasient where TEST = 1)", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("DELETE FROM LNKPasGrupper WHERE ID1 in (Select ID from Pasient where TEST = 1)", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("DELETE FROM PeriodontalEx WHERE Customer_ID in (Select ID from Pasient where TEST = 1)", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("DELETE FROM Perio WHERE PID in (Select ID from Pasient where TEST = 1)", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("DELETE FROM LNKPasGrupper WHERE ID1 in (Select ID from Pasient where TEST = 1)", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("DELETE FROM LNKPasGrupper WHERE ID1 in (Select ID from Pasient where TEST = 1)", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("Delete from Pasient where Test = 1", ref recordsAffected, ref strMessage);

            // In a SQL literal, '''' is a single quote, so every quote in these three columns
            // becomes an acute accent; for example, ab'c becomes ab´c.
            MSSQLDM.ExecuteSQL("UPDATE Pasient SET Foresatt1 = REPLACE(Foresatt1, '''', '´') ", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("UPDATE Pasient SET Foresatt2 = REPLACE(Foresatt2, '''', '´') ", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("UPDATE Pasient SET F2Adr1 = REPLACE(F2Adr1, '''', '´') ", ref recordsAffected, ref strMessage);
        }

        #region Convert6001RenameTables
        /// <summary>
        /// OPUS 6.0 - Denne metoden fyller konfigurasjonen med tabellene i OPUS 6.0
        /// og lager nye tabeller.
        /// </summary>
        [OpusDB("Convert6001RenameTables", 6001, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6001RenameTables()
        {
            // The table configuration is cleared so that the Opus60 table list is filled from
            // scratch, and then the data manager creates those tables.
            MSSQLDM.DB.Tables = null;
            OpusTables _objOpusTables = new OpusTables(MSSQLDM.CurrentAppVer, MSSQLDM.CurrentDBVer,MSSQLDM.CurrentBuild, LoginInfo);
            _objOpusTables.FillDBWithTablesInAppVer(MSSQLDM.DB, OpusAppVer.Opus60);
            MSSQLDM.CreateTables(true);
        }
        #endregion

        #region Convert6002RenameTables
        /// <summary>
        /// OPUS 6.0 - Denne metoden retter ugyldige datoer og verdier i gamle tabeller,
        /// gir sentrale tabeller nytt navn med Suffix=TableOld og lager views.
        /// </summary>
        [OpusDB("Convert6002RenameTables", 6002, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6002RenameTables()
        {
            int recordsAffected = 0;
            string strMessage = "";

            // Old date values outside the accepted range are replaced with the lower bound before
            // the tables are renamed and read by the later steps.
            MSSQLDM.ExecuteSQL("UPDATE Pasient SET EktefelleFDato ='1900-01-01' WHERE EktefelleFDato < '1900-01-01' or EktefelleFDato > '2079-01-01'", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("UPDATE Helse SET Dato ='1900-01-01' WHERE Dato < '1900-01-01' or Dato > '2079-01-01'", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("UPDATE Pasient set OPGDato ='1900-01-01 00:00:00.000' WHERE OPGDato < '1900-01-01' or OPGDato > '2079-01-01'", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("UPDATE Pasient set BWDato ='1900-01-01 00:00:00.000' WHERE BWDato < '1900-01-01' or BWDato > '2079-01-01'", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("UPDATE Pasient SET FriKNrDato ='1900-01-01' WHERE FriKNrDato < '1900-01-01' or FriKNrDato > '2079-01-01'", ref recordsAffected, ref strMessage);
            // Values above 255 are capped to 255; for example, 300 becomes 255, and values already
            // at or below 255 are left as they are.
            MSSQLDM.ExecuteSQL("update Worker set MaxRecPrDag = 255 WHERE MaxRecPrDag > 255", ref recordsAffected, ref strMessage);
            // Appointments that have a move count but no moved-from date get a fixed timestamp, so
            // that moved appointments always carry a date.
            MSSQLDM.ExecuteSQL("UPDATE TimeAvtale SET FlyttetFraDato = '2001-01-01 12:00:00' WHERE ID IN (select ID from TimeAvtale WHERE not AntFlytt is null and FlyttetFraDato is null)", ref recordsAffected, ref strMessage);
            // sp_rename moves the three tables to their ...TableOld names. Steps 6006 to 6009 read
            // from these renamed tables.
            MSSQLDM.ExecuteSQL("exec sp_rename @objname = 'Pasient' ,    @newname = 'PasientTableOld' , @objtype =  'OBJECT'", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("exec sp_rename @objname = 'Company' ,    @newname = 'CompanyTableOld' , @objtype =  'OBJECT'", ref recordsAffected, ref strMessage);
            MSSQLDM.ExecuteSQL("exec sp_rename @objname = 'Worker' ,    @newname = 'WorkerTableOld' , @objtype =  'OBJECT'", ref recordsAffected, ref strMessage);

			// The view definitions come from OpusView and are stored on DB, and then the data
			// manager is asked to create the views.
			MSSQLDM.DB.Views = OpusView.AddViews();
            MSSQLDM.CreateViews();
        }
        #endregion

        #region Convert6003AddSPS
        /// <summary>
        /// OPUS 6.0 - Denne metoden lage stored procedures samt gjør endring av konfigurasjon 
        /// </summary>
        [OpusDB("Convert6003AddSPS", 6003, OpusAppVer.Opus51, 3, OPUS.Main.OpusBuild.General)]
        public void Convert6003AddSPS()
        {
            // Follows the same pattern as the views: the procedure list from OpusSP is stored on
            // DB, and then the data manager creates the procedures.
            MSSQLDM.DB.SPs =OpusSP.AddSPs();
            MSSQLDM.CreateSPs();
        }
        #endregion

        #region Convert6004AddPreDef 
        /// <summary>
        /// OPUS 6.0 - Denne metoden legger inn de nødvendige Predefines
        /// </summary>
        [OpusDB("Convert6004AddPreDef", 6004, OpusAppVer.Opus51, 4, OPUS.Main.OpusBuild.General)]
        public void Convert6004AddPreDef() 
        {
            // Each DataTable produced by AddPredefines is written separately through the lazily
            // created DBModifier.
            OpusDBPredef _objOpusDBPredef = new OpusDBPredef(MSSQLDM.DB);
            
            foreach (DataTable dt in _objOpusDBPredef.AddPredefines())
            {
                DBModifier.UpdatePreDef(dt);
            }
      
        }
        #endregion

        #region Convert6005CreateConvertFunctions
        /// <summary>
        /// OPUS 6.0 - Denne metoden lage SQL functions som blir  nødevdige for konvertering
        /// </summary>
        [OpusDB("Convert6005CreateConvertFunctions", 6005, OpusAppVer.Opus51, 5, OPUS.Main.OpusBuild.General)]
        public void Convert6005CreateConvertFunctions() 
        {
            string sql = "";
            int intResult = 0;
            string strError = "";
            // Both functions are dropped if they already exist, so that the CREATE statements
            // below do not fail when the step runs again. The xtype values FN, IF and TF cover
            // scalar, inline and table-valued functions.
            sql = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[GetNewBID]') and xtype in (N'FN', N'IF', N'TF'))\n";
            sql += " drop function [dbo].[GetNewBID]";
            MSSQLDM.ExecuteSQL(sql, ref intResult, ref strError);

            sql = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[GetNewRID]') and xtype in (N'FN', N'IF', N'TF'))\n";
            sql += " drop function [dbo].[GetNewRID]";
            MSSQLDM.ExecuteSQL(sql, ref intResult, ref strError);

            // GetNewBID returns the EmployeeActor ActorID whose EmployeeLicenseID equals the
            // argument, or NULL when no row matches. SQL Server requires CREATE FUNCTION to be
            // alone in its batch, which is why each function is sent as its own statement.
            sql = "CREATE FUNCTION [dbo].[GetNewBID]\n";
            sql += "(@BID int)\n";
            sql += "RETURNS int\n";
            sql += "AS  \n";
            sql += "BEGIN \n";
            sql += "Declare @EID int\n";
            sql += "Set  @EID = (Select ActorID from EmployeeActor where EmployeeLicenseID = @BID)\n";
            sql += "Return @EID\n";
            sql += "END";
            MSSQLDM.ExecuteSQL(sql, ref intResult, ref strError);
            
            // GetNewRID does the same lookup for businesses: it maps a BusinessLicenseID to the
            // matching BusinessActor ActorID.
            sql = "CREATE FUNCTION dbo.GetNewRID\n";
            sql += "(@RID int)\n";
            sql += "RETURNS int\n";
            sql += "AS  \n";
            sql += "BEGIN \n";
            sql += "Declare @BID int\n";
            sql += "Set  @BID = (Select ActorID from BusinessActor where BusinessLicenseID = @RID)\n";
            sql += "Return @BID\n";
            sql += "END\n";
            MSSQLDM.ExecuteSQL(sql, ref intResult, ref strError);
        }
        #endregion

        #region Convert6006PasientToMainActor
        /// <summary>
        /// I denne metoden blir pasientene der eksel fra gamle versjoner av kundearkivet
        /// konvertert til nye MainActor tabellen
        /// </summary>
        [OpusDB("Convert6006PasientToMainActor", 6006, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6006PasientToMainActor()
        {
            string sql = "";
            SqlTransaction trans;

            // Uses its own connection and transaction so that the insert and all the type updates
            // are committed together or rolled back together.
            SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString);
            conn.Open();
            trans = conn.BeginTransaction();
            try
            {
                // The command is created with empty text. Its CommandText is set before each
                // execution, and CommandTimeout 0 removes the time limit for large archives.
                SqlCommand cmd = new SqlCommand(sql, conn, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;

                // IDENTITY_INSERT keeps each old patient ID as ActorID, which the later updates
                // depend on when they join MainActor.ActorID to PTO.ID. Every actor starts with
                // ActorType 0.
                sql = "SET IDENTITY_INSERT MainActor ON\n";
                sql += "INSERT INTO MainActor WITH (TABLOCK)(\n";
                sql += "ActorType, \n";
                sql += "ActorID,\n";
                sql += "[RegDate], \n";
                sql += "[RevDate],\n";
                sql += "[Active], \n";
                sql += "[Notes],\n";
                sql += "[CreationType],\n";
                sql += "[HaveNBActor],\n";
                sql += "[Email],\n";
                sql += "[BirthDate], \n";
                sql += "[PersonalNo]  , \n";
                sql += "[OrgNo],\n";
                sql += "[Sex] ,\n";
                sql += "[Title] , \n";
                sql += "[FirstName] , \n";
                sql += "[LastName] , \n";
                sql += "[Initials],\n";
                sql += "[AccountNumber],\n";
                sql += "[Specialist],\n";
                sql += "[Profession],\n";
                sql += "[Country]) \n";

                sql += "Select \n";
                sql += "0,\n";
                sql += "[ID],\n";
                sql += "IsNull(RegDato,GETDATE()),\n";
                sql += "SisteEndring ,\n";
                // Active is 1 only when neither flag is set. For example, 0|0 = 0 and 0^1 = 1,
                // while a patient who has quit gives 1|0 = 1 and 1^1 = 0.
                sql += "(PasientSluttet | PasientDod) ^ 1 as [Active], \n";
                sql += "CONVERT(varchar(2000),DivNotat),\n";
                sql += "0 as [CreationType], \n";
                sql += "P as [HaveNBActor],\n";
                sql += "EMail1 as [Email],\n";
                sql += "FDATO as [BirthDate], \n";
                sql += "PersNr  as PersonalNo, \n";
                sql += "OrganizationNo,\n";
                // Sex becomes 1 when Mann is set, 2 when Kvinne is set and 0 when neither is set.
                sql += "((Mann * 1) + (Kvinne * 2)),\n";
                sql += "CONVERT(varchar(20),Title),\n";
                sql += "Fornavn,  \n";
                sql += "Navn,  \n";
                sql += "Initials,\n";
                sql += "KONTO\n";
                sql += ",Specialist,YrkeArbeidssted,Country \n";
                sql += "From PasientTableOld \n";
                sql += "SET IDENTITY_INSERT MainActor OFF\n";

                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette firma kunder
                sql = "Update MainActor \n";
                // Company customers are found through IDARKIV in CompanyTableOld. The account
                // number follows POSTBANK: 1 takes KONTO2, 2 takes KONTO and any other value gives
                // NULL. AccountType keeps the raw POSTBANK value.
                sql += "Set ActorType =  " + (int)MainActorType.CustomerCompany + ", \n";
                sql += "[CompanyName] = PTO.Navn,\n";
                sql += "AccountNumber = \n";
                sql += "CASE POSTBANK\n";
                sql += "    WHEN 1 THEN KONTO2\n";
                sql += "    WHEN 2 THEN KONTO\n";
                sql += "    ELSE NULL\n";
                sql += "END ,\n";
                sql += "AccountType = POSTBANK \n";
                sql += "From CompanyTableOld as CTO, MainActor,PasientTableOld as PTO \n";
                sql += "WHERE \n";
                sql += "MainActor.ActorID = CTO.IDARKIV AND \n";
                sql += "MainActor.ActorID = PTO.ID AND\n";
                sql += "ActorID IN (SELECT IDArkiv FROM CompanyTableOld WHERE NOT IDArkiv IS NULL)\n";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette ansatt
                sql = " Update MainActor Set ActorType = " + (int)MainActorType.Employee + " \n";
                sql += "WHERE ActorID IN (SELECT IDArkiv FROM WorkerTableOld WHERE NOT IDArkiv IS NULL)";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette forsikringskunder
                sql = "Update MainActor Set ActorType =  " + (int)MainActorType.InsuranceProvider + ", [CompanyName] = Navn\n";
                sql += "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND \n";
                sql += "ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 = 0)";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette lever./ snekker
                sql = "Update MainActor Set ActorType =  " + (int)MainActorType.SupplierWorkshop + ", [CompanyName] = Navn\n";
                sql += "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND \n";
                sql += "ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 = -3)";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette proteskontrol.
                sql = "Update MainActor Set  ActorType =  " + (int)MainActorType.DentalTechnician + ",[CompanyName] = CAST(ISNULL(Navn + ' ','') + ISNULL(Fornavn,'') as varchar(50))\n";
                sql += "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND \n";
                sql += "ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 = -5)";

                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette tannleger
                sql = "Update MainActor Set ActorType =  " + (int)MainActorType.Dentist + ",[CompanyName] = CAST(ISNULL(Navn + ' ','') + ISNULL(Fornavn,'') as varchar(50))\n";
                sql += "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND \n";
                sql += "ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 = -2)";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette fysikeren
                sql = "Update MainActor Set ActorType =  " + (int)MainActorType.InternalWorker + ",[CompanyName] = CAST(ISNULL(Navn + ' ','') + ISNULL(Fornavn,'') as varchar(50))\n";
                sql += "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND \n";
                sql += "ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 = -1)";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette prisklasse 1
                sql += "Update MainActor Set ActorType =  " + (int)MainActorType.PriceClass1 + ",[CompanyName] = Navn\n";
                sql += "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND \n";
                sql += " Code1 IN (-32000, -32001) ";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette privatpasient
                sql = "Update MainActor Set ActorType =  " + (int)MainActorType.Private + ",[CompanyName] = Navn\n";
                sql += "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND \n";
                sql += "ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 = -8)";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette internforetakning (Username)
                sql = "Update MainActor Set ActorType =  " + (int)MainActorType.Username + ",[CompanyName] = Navn\n";
                sql += "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND \n";
                sql += "ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 = -7)";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette øvrige 
                sql = "Update MainActor Set ActorType =  " + (int)MainActorType.OtherResources + ",[CompanyName] = Navn\n";
                sql += "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND \n";
                sql += "ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 = -6)";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette resepsjon
                sql = "Update MainActor Set ActorType =  " + (int)MainActorType.Reception + ",[CompanyName] = Navn\n";
                sql += "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND \n";
                sql += "ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 = -4)";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                //sette pasient
                sql = "Update MainActor Set ActorType =  " + (int)MainActorType.Customer;
                sql += " From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND (Code1 >= 0 OR Code1 IS NULL) AND Organization = 0 AND\n";
                sql += " NOT ID IN (SELECT IDArkiv FROM WorkerTableOld WHERE NOT IDArkiv IS NULL) \n";
                sql += "AND NOT ID IN (SELECT IDArkiv FROM CompanyTableOld WHERE NOT IDArkiv IS NULL)\n";
                sql += "AND NOT ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 < 1 AND NOT ID1 IS NULL)";
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                trans.Commit();
            }
            catch (Exception Ex)
            {
                // Any failure rolls back every insert and update in this step before the exception
                // is rethrown to InvokeMethod.
                trans.Rollback();
                throw Ex;
            }
        }
        #endregion

        #region Convert6007PasientToMainActorInternal
        /// <summary>
        /// I denne metoden får pasientene i MainActor tabellen firmanavn
        /// fra yrke/arbeidssted i gamle versjoner av kundearkivet
        /// </summary>
        [OpusDB("Convert6007PasientToMainActorInternal", 6007, OpusAppVer.Opus51, 0, OpusBuild.Internal)]
        public void Convert6007PasientToMainActorInternal()
        {
            // This step is marked only for the Internal build. It covers the same customer set as
            // the last update in 6006, but without the group exclusion.
            SqlTransaction trans;

            SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString);
            conn.Open();
            trans = conn.BeginTransaction();
            try
            {
                //sette pasient, fikk IKKE plass i 6006

                //dette er kun USIKKERT
                //YrkeArbeidssted er smallint 
                SqlCommand _objSqlCommand = new SqlCommand("Update MainActor SET [CompanyName] = CAST(PTO.YrkeArbeidssted as varchar(50)) \n"
                                                           + "From PasientTableOld as PTO, MainActor WHERE MainActor.ActorID = PTO.ID AND (Code1 >= 0 OR Code1 IS NULL) AND Organization = 0 AND\n"
                                                           + " NOT ID IN (SELECT IDArkiv FROM WorkerTableOld WHERE NOT IDArkiv IS NULL) \n"
                                                           + "AND NOT ID IN (SELECT IDArkiv FROM CompanyTableOld WHERE NOT IDArkiv IS NULL)"
                    , conn, trans) { CommandTimeout = 0, CommandType = CommandType.Text };
                _objSqlCommand.ExecuteNonQuery();

                trans.Commit();
            }
            catch (Exception Ex)
            {
                trans.Rollback();
                throw Ex;
            }
        }
        #endregion

        #region Convert6008PasientToCustomerActorAndPatientActor
        /// <summary>
        /// I denne metoden blir pasientene der eksel fra gamle versjoner av kundearkivet
        /// konvertert til nye CustomerActor og PatientActor tabellene
        /// </summary>
        [OpusDB("Convert6008PasientToCustomerActorAndPatientActor", 6008, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6008PasientToCustomerActorAndPatientActor()
        {
            String sql = "";
            SqlTransaction trans;

            SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString);
            conn.Open();
            trans = conn.BeginTransaction();
            try
            {
                SqlCommand cmd = new SqlCommand(sql, conn, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;

                // A CustomerActor row is added for every old patient except company-linked ones
                // and worker-linked ones without journal entries, so workers that have journals
                // are kept. The NOT IN check on ActorID skips rows that already exist when the
                // step runs again.
                sql = "INSERT INTO CustomerActor WITH (TABLOCK) ([ActorID],[CustomerNo],\n";
                sql += " [Protected],[Speciality],[SocialSecurityOfficeNo])\n";
                sql += "Select  [ID] as ActorID,Code1 as [CustomerNo],\n";
                sql += "VIP as [Protected],Specialist as [Speciality],FKNr as  SocialSecurityOfficeNo \n";
                sql += "From PasientTableOld Where \n";
                sql += " NOT ID IN (SELECT IDArkiv FROM WorkerTableOld WHERE NOT IDArkiv IS NULL AND NOT IDArkiv IN (SELECT DISTINCT PID FROM Journal)) AND\n";
                sql += " NOT ID IN (SELECT IDArkiv FROM CompanyTableOld WHERE NOT IDArkiv IS NULL)\n";
                sql += "AND  [ID] not in (Select ActorID from CustomerActor) \n";

                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                sql += "INSERT INTO PatientActor WITH (TABLOCK) (\n";
                sql += "[ActorID],\n";
                sql += "[RegQuitted],\n";
                sql += "[RegMoved],\n";
                sql += "[RegDeceased], \n";
                sql += "[ExaminationDate],\n";
                sql += "[OPGDate],\n";
                sql += "[BWDate],\n";
                sql += "[XRayDate],\n";
                sql += "NBHealth,\n";
                sql += "AnaesthesiaWanted,\n";
                sql += "BoxNo,\n";
                sql += "LastCariesRisk,\n";
                sql += "LastParodontitisRisk,\n";
                sql += "LastTechnicalRisk,\n";
                sql += "LastGeneralRisk,\n";
                sql += "ShortNotice,\n";
                sql += "NotCalledByDelay,\n";
                sql += "NotCalledByPlan,\n";
                sql += "SMS,\n";
                sql += "OrthoRecord,\n";
                sql += "OrthoRetention,\n";
                sql += "OrthoActive,\n";
                sql += "OrthoActiveDate,\n";
                sql += "OrthoRetDate) \n";
                // A quit or deceased flag of 0 gives NULL. Any other value gives a fixed early
                // date, because the old table holds only a flag and no date.
                sql += "Select  [ID] as ActorID,\n";
                sql += "CASE PasientSluttet \n";
                sql += "    WHEN 0 THEN null\n";
                sql += "    ELSE '1900-01-01'\n";
                sql += "END as RegQuitted\n";
                sql += ",null,\n";
                sql += "CASE PasientDod \n";
                sql += "    WHEN 0 THEN null\n";
                sql += "    ELSE '1900-01-01'\n";
                sql += "END as RegDeceased\n";
                sql += ",SisteUS as [ExaminationDate],\n";
                sql += "OPGDato as [OPGDate],BWDato as [BWDate],NorradorDato as [XRayDate],\n";
                // ISNULL turns missing health and SMS flags into 0.
                sql += "isnull(H,0) as NBHealth,OnskerAnestesi as AnaesthesiaWanted,EskeNr as BoxNo,\n";
                sql += "LastCariesRisk,LastParodontitisRisk,LastTechnicalRisk,LastGeneralRisk, \n";
                sql += "KortVarsel as ShortNotic,IkkeInnkMangelKap as NotCalledByDelay,IkkeInnkPlan as NotCalledByPlan,isnull(SMS,0) as  SMS, \n";
                sql += "JType as OrthoRecord, Retensjon as OrthoRetention, Aktiv as OrthoActive, AktivDato as OrthoActiveDate, RetDato as OrthoRetDate \n";
                // The PatientActor filter matches the plain-customer rule from 6006, except that
                // workers with journal entries are kept.
                sql += "From PasientTableOld Where (Code1 >= 0 OR Code1 IS NULL) AND Organization = 0  \n";
                sql += "AND NOT ID IN (SELECT IDArkiv FROM WorkerTableOld WHERE NOT IDArkiv IS NULL AND NOT IDArkiv IN (SELECT DISTINCT PID FROM Journal)) \n";
                sql += "AND NOT ID IN (SELECT IDArkiv FROM CompanyTableOld WHERE NOT IDArkiv IS NULL) \n";
                sql += "AND NOT ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 < 1 AND NOT ID1 IS NULL) \n";
                sql += "AND  [ID] not in (Select ActorID from PatientActor)";

                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();

                trans.Commit();
            }
            catch (Exception Ex)
            {
                trans.Rollback();
                throw Ex;
            }
        }
        #endregion

        #region Convert6009PasientToNoPatientActor
        /// <summary>
        /// I denne metoden blir pasientene der eksel fra gamle versjoner av kundearkivet
        /// konvertert til nye NOPatientActor tabellen
        /// </summary>
        [OpusDB("Convert6009PasientToNoPatientActor", 6009, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6009PasientToNoPatientActor()
        {
            //skal kun utføres der det ikke er Internal eller None patient
            string sql = "";
            // Runs through the data manager without a transaction of its own. The NOT IN check on
            // ActorID at the end keeps a rerun from inserting duplicates.
            int recordsAffected = 0;
            string strMessage = "";
            sql = "INSERT INTO NOPatientActor(\n";
            sql += "[ActorID], \n";
            sql += "[NoThanksToTreatment],\n";
            sql += "[SpecialDisease],\n";
            sql += "[FreePrescriptionCardDate], \n";
            sql += "[HandleInsurance], \n";
            sql += "[HealthGroup], \n";
            sql += "[School_ID], \n";
            sql += "[Class], \n";
            sql += "[ClassDate], \n";
            sql += "[NSBStatus], \n";
            sql += "[NSBRullenr], \n";
            sql += "[MarriedTo], \n";
            sql += "[MarriedDate],\n";
            sql += "[NTH],\n";
            sql += "[MunicipalityName],\n";
            sql += "[OrthoRefund]\n";
            sql += ")\n";
            sql += "Select  \n";
            sql += "[ID] as ActorID,\n";
            // NoThanksToTreatment is always written as 0, and the other columns are copied across
            // unchanged from the old patient table.
            sql += "0 as NoThanksToTreatment,\n";
            sql += "SpesPas,\n";
            sql += "FriKNrDato,\n";
            sql += "isnull(HandleInsurance,0) as HandleInsurance,\n";
            sql += "Gruppe,\n";
            sql += "KretsID,\n";
            sql += "Klasse,\n";
            sql += "KlasseDato,\n";
            sql += "NSBStatus,\n";
            sql += "NSBRullenr,\n";
            sql += "Ektefelle,\n";
            sql += "EktefelleFDato,\n";
            sql += "NTH,\n";
            sql += "Kommune,\n";
            sql += "Refusjon\n";
            // The filter is the same one the PatientActor insert in 6008 uses, so the same actors
            // are selected here.
            sql += "From PasientTableOld Where (Code1 >= 0 OR Code1 IS NULL) AND Organization = 0 \n";
            sql += "AND NOT ID IN (SELECT IDArkiv FROM WorkerTableOld WHERE NOT IDArkiv IS NULL AND NOT IDArkiv IN (SELECT DISTINCT PID FROM Journal))\n";
            sql += "AND NOT ID IN (SELECT IDArkiv FROM CompanyTableOld WHERE NOT IDArkiv IS NULL)\n";
            sql += "AND NOT ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 < 1 AND NOT ID1 IS NULL)\n";
            sql += "AND  [ID] not in (Select ActorID from NoPatientActor)";
            MSSQLDM.ExecuteSQL(sql, ref recordsAffected, ref strMessage);
        }
        #endregion
        #endregion

        #endregion

        #endregion
    }
}
