/*
 * Builds the SQL text of stored procedures for the Computer table and a treatment-deletion
 * procedure, each wrapped in an SP object, and picks which of them apply to the connected
 * database. AddSP and AddSPs scan this class's methods by reflection for OpusDB attributes. They
 * keep those whose build flags overlap the current build and whose version window contains the
 * current application and database version, then invoke the matching builder. Every builder clears
 * and then appends to the shared _commandLine field before copying it into its SP. The version
 * data is read through the DB object, which must be set before either selection method runs.
 */
using System;
using System.Reflection;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// Scratch buffer shared by all builder methods; each one clears it first, so its contents
        /// only matter between a builder's reset and its assignment to CommandLine.
        /// </summary>
        private string _commandLine = "";

        /// <summary>
        /// Leaves _db unset, so the DB property must be assigned before the version properties,
        /// AddSP or AddSPs are used, since all of them read through _db.
        /// </summary>
        internal OpusSP() { }
        internal OpusSP(DB db)
        {
            _db = db;
        }

        public DB DB
        {
            get { return _db; }
            set { _db = value; }
        }
        /// <summary>
        /// These three pass-throughs feed the version and build filters in AddSP and AddSPs.
        /// </summary>
        internal OpusAppVer CurrentAppVer
        {
            get { return _db.CurrentAppVer; }
        }
        internal Int16 CurrentDBVer
        {
            get { return _db.CurrentDBVer; }
        }
        internal OPUS.Main.OpusBuild CurrentBuild
        {
            get { return _db.CurrentBuild; }
        }

        /// <summary>
        /// Returns the builder output for the given procedure name whose attribute matches the
        /// current build and version window. If none matches, it returns the fresh empty SP created
        /// below. If several match, the one reached last wins because each match overwrites sp.
        /// </summary>
        internal SP AddSP(string name)
        {
            SP sp = new SP();
            // GetMethods with no arguments yields only public methods, so builders must be public
            // and parameterless for Invoke(this, null) to work.
            foreach (MethodInfo m in this.GetType().GetMethods())
            {
                foreach (System.Attribute attribute in System.Attribute.GetCustomAttributes(m))
                {
                    if (attribute.GetType() == typeof(OpusDBAttribute))
                    {
                        // Build values are combined bitwise: a method qualifies when its flags
                        // share at least one bit with CurrentBuild.
                        if (((OpusDBAttribute)attribute).Name == name && (((OpusDBAttribute)attribute).OpusBuild & CurrentBuild) > 0)
                        {
                            // Start check: the method's version must be at or before the current
                            // one, comparing AppVer first and DBVer only when AppVer ties.
                            if (((OpusDBAttribute)attribute).AppVer < CurrentAppVer ||
                                (((OpusDBAttribute)attribute).AppVer == CurrentAppVer && ((OpusDBAttribute)attribute).DBVer <= CurrentDBVer))
                            {
                                // Expiry check: ExpAppVer 0 means no expiry; otherwise the current
                                // version must be strictly before the expiry. Example: at Opus71
                                // with database version 2700, a method expiring at Opus71/2793
                                // passes because 2793 > 2700; at version 2793 or later it is
                                // excluded.
                                if (((OpusDBAttribute)attribute).ExpAppVer == 0 ||
                                    ((OpusDBAttribute)attribute).ExpAppVer > CurrentAppVer ||
                                    (((OpusDBAttribute)attribute).ExpAppVer == CurrentAppVer && ((OpusDBAttribute)attribute).ExpDBVer > CurrentDBVer))
                                {
                                    sp = (SP)m.Invoke(this, null);
                                }
                            }
                        }
                    }
                }
            }
            return sp;
        }
        
        /// <summary>
        /// Collects every non-System procedure valid for the current build and version, tagging
        /// each SP with its attribute's OrderNum. Unlike AddSP it filters by table type rather than
        /// name, and it returns an empty SPs when nothing qualifies.
        /// </summary>
        internal SPs AddSPs()
        {
            SPs sps = new SPs();
            SP sp = new SP(); ;
            foreach (MethodInfo m in this.GetType().GetMethods())
            {
                foreach (System.Attribute attribute in System.Attribute.GetCustomAttributes(m))
                {
                    if (attribute.GetType() == typeof(OpusDBAttribute))
                    {
                        OpusDBAttribute a = (OpusDBAttribute)attribute;

                        if (a.TableType != OpusTableType.System && (a.OpusBuild & CurrentBuild) > 0)
                        {
                            if (a.AppVer < CurrentAppVer ||
                               (a.AppVer == CurrentAppVer && a.DBVer <= CurrentDBVer))
                            {
                                if (a.ExpAppVer == 0 ||
                                    a.ExpAppVer > CurrentAppVer ||
                                   (a.ExpAppVer == CurrentAppVer && a.ExpDBVer > CurrentDBVer))
                                {
                                    sp = (SP)m.Invoke(this, null);
                                    // OrderNum is taken from the attribute, not from the builder,
                                    // so ordering is set where the method is declared.
                                    sp.OrderNum = a.OrderNum;
                                    sps.Add(sp);
                                }
                            }
                        }
                    }
                }
            }
            return sps;
        }

        #region "Computer"

        #region "SelectComputerList"

        /// <summary>
        /// By the filters above, this builder applies from Opus60 database version 0 up to, but not
        /// including, Opus71 version 2793; the SP constructor repeats those version values.
        /// </summary>
        [OpusDB("SelectComputerList", 310, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2793)]
        public SP SelectComputerList2793()
        {
            SP spSelectComputerList = new SP("SelectComputerList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2793);
            _commandLine = "";
            _commandLine += @"CREATE PROCEDURE dbo.SelectComputerList" + "\n";
            _commandLine += @"AS" + "\n";
            _commandLine += @"/*" + "\n";
            _commandLine += @"Returns:" + "\n";
            _commandLine += @"Table 	Computer" + "\n";
            _commandLine += @"*/" + "\n";
            // NOCOUNT ON suppresses row-count messages so callers receive only the result set.
            _commandLine += @"SET NOCOUNT ON;" + "\n";
            _commandLine += @"" + "\n";
            _commandLine += @"	SELECT   ComputerID, TS_Computer, ComputerName, Room_ID, [Description],AliasName" + "\n";
            _commandLine += @"	FROM	Computer" + "\n";
            _commandLine += @"RETURN" + "\n";
            spSelectComputerList.CommandLine = _commandLine;
            return spSelectComputerList;
        }
        #endregion

        #region "SelectComputerByName"

        [OpusDB("SelectComputerByName", 320, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2793)]
        public SP SelectComputerByName2793()
        {
            SP spSelectComputerByName = new SP("SelectComputerByName", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2793);
            _commandLine = "";
            _commandLine += @"CREATE PROCEDURE dbo.SelectComputerByName" + "\n";
            _commandLine += @"@ComputerName varchar(50) " + "\n";
            _commandLine += @"AS" + "\n";
            _commandLine += @"/*" + "\n";
            _commandLine += @"Returns:" + "\n";
            _commandLine += @"Table 	Computer" + "\n";
            _commandLine += @"*/" + "\n";
            _commandLine += @"SET NOCOUNT ON;" + "\n";
            _commandLine += @"" + "\n";
            _commandLine += @"	SELECT   ComputerID, TS_Computer, ComputerName, Room_ID, [Description],AliasName" + "\n";
            _commandLine += @"	FROM	Computer" + "\n";
            _commandLine += @"	WHERE ComputerName = @ComputerName" + "\n";
            _commandLine += @"RETURN" + "\n";
            spSelectComputerByName.CommandLine = _commandLine;
            return spSelectComputerByName;
        }

        #endregion

        #region "UpdateComputer"

        [OpusDB("UpdateComputer", 290, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2793)]
        public SP UpdateComputer2793()
        {
            SP spUpdateComputer = new SP("UpdateComputer", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2793);
            _commandLine = "";
            _commandLine += @"CREATE PROCEDURE dbo.UpdateComputer" + "\n";
            _commandLine += @"(" + "\n";
            _commandLine += @"	@ComputerID int," + "\n";
            _commandLine += @"	@TS_Computer timestamp," + "\n";
            _commandLine += @"	@Room_ID int," + "\n";
            _commandLine += @"	@ComputerName varchar(100)," + "\n";
            _commandLine += @"	@AliasName  varchar(20)," + "\n";
            _commandLine += @"	@Description varchar(300)  " + "\n";
            _commandLine += @")" + "\n";
            _commandLine += @"AS" + "\n";
            // NOCOUNT OFF keeps the UPDATE's affected-row count reported to the caller.
            _commandLine += @"SET NOCOUNT OFF;" + "\n";
            _commandLine += @"	UPDATE Computer" + "\n";
            _commandLine += @"	SET [Room_ID]=@Room_ID, [ComputerName]=@ComputerName, [AliasName]=@AliasName, [Description]=@Description" + "\n";
            // Matching on TS_Computer makes this an optimistic-concurrency update: if the row
            // changed since it was read, its timestamp differs and zero rows are updated.
            _commandLine += @"	WHERE (ComputerID = @ComputerID) AND (TS_Computer= @TS_Computer);" + "\n";
            _commandLine += @"" + "\n";
            // Returns the row by calling SelectComputerByID, which runs whether or not the update
            // touched a row.
            _commandLine += @"Exec SelectComputerByID @ComputerID" + "\n";
            spUpdateComputer.CommandLine = _commandLine;
            return spUpdateComputer;
        }
        #endregion

        #region "InsertComputer"

        [OpusDB("InsertComputer", 300, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2793)]
        public SP InsertComputer2793()
        {

            SP spInsertComputer = new SP("InsertComputer", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2793);
            _commandLine = "";
            _commandLine += @"CREATE PROCEDURE dbo.InsertComputer" + "\n";
            _commandLine += @"(" + "\n";
            _commandLine += @"	@Room_ID int," + "\n";
            _commandLine += @"	@ComputerName varchar(100)," + "\n";
            _commandLine += @"	@AliasName  varchar(20)," + "\n";
            _commandLine += @"	@Description varchar(300)  " + "\n";
            _commandLine += @")" + "\n";
            _commandLine += @"AS" + "\n";
            _commandLine += @"SET NOCOUNT OFF;" + "\n";
            _commandLine += @"INSERT INTO Computer" + "\n";
            _commandLine += @"	([Room_ID], [ComputerName], [AliasName], [Description])" + "\n";
            _commandLine += @"VALUES(@Room_ID,@ComputerName,@AliasName,@Description);" + "\n";
            // @@IDENTITY is the last identity value generated in the session, passed as
            // @ComputerID so the inserted row is returned.
            _commandLine += @"Exec SelectComputerByID @ComputerID = @@IDENTITY" + "\n";
            spInsertComputer.CommandLine = _commandLine;
            return spInsertComputer;
        }

        #endregion

        #endregion
        #region SP DeleteRecordTextView
        /// <summary>
        /// Same start version as the Computer builders, but this procedure stays valid until Opus71
        /// version 2895.
        /// </summary>
        [OpusDB("DeleteRecordTextView", 2180, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2895)]
        public SP DeleteRecordTextView2895()
        {
            SP spDeleteRecordTextView = new SP("DeleteRecordTextView", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2895);
            _commandLine = "";
            _commandLine += @" CREATE PROCEDURE [dbo].[DeleteRecordTextView]" + "\n";
            _commandLine += @"" + "\n";
            _commandLine += @"(" + "\n";
            _commandLine += @"	@TreatmentGUID uniqueidentifier," + "\n";
            _commandLine += @"	@TS_Treatment timestamp" + "\n";
            _commandLine += @")" + "\n";
            _commandLine += @"" + "\n";
            _commandLine += @"AS" + "\n";
            _commandLine += @"SET NOCOUNT OFF" + "\n";
            _commandLine += @"" + "\n";
            // The transaction wraps the existence check and all three deletes so they commit
            // together. If the Treatment row's timestamp no longer matches, nothing is deleted and
            // the empty transaction commits.
            _commandLine += @"BEGIN TRAN" + "\n";
            _commandLine += @"" + "\n";
            _commandLine += @"IF EXISTS (SELECT 1 FROM Treatment WHERE TreatmentGUID = @TreatmentGUID AND TS_Treatment = @TS_Treatment)" + "\n";
            _commandLine += @"BEGIN" + "\n";
            _commandLine += @"DELETE FROM lnkTreatmentList WHERE Treatment_GUID = @TreatmentGUID " + "\n";
            _commandLine += @"" + "\n";
            _commandLine += @"DELETE FROM lnkBookingTreatment WHERE Treatment_GUID = @TreatmentGUID " + "\n";
            _commandLine += @"" + "\n";
            // The link deletes above match on the GUID alone and run only when the Treatment
            // row's timestamp matches.
            _commandLine += @"DELETE FROM Treatment WHERE TreatmentGUID = @TreatmentGUID AND TS_Treatment = @TS_Treatment; " + "\n";
            _commandLine += @"END" + "\n";
            _commandLine += @"" + "\n";
            _commandLine += @"COMMIT TRAN" + "\n";
            spDeleteRecordTextView.CommandLine = _commandLine;
            return spDeleteRecordTextView;
        }
        #endregion
    }
}
