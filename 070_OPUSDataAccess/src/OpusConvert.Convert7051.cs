/*
 * Copies accounting data from a separate SQL Server database into the OPUS database as conversion
 * step 7051. The source server address and database name come from KassadagbokGetRegistrySettings.
 * If the first connection attempt fails, the code logs into master with the same credentials, adds
 * that login as a db_owner user of the source database and uses that connection instead.
 * GetDataFromKassadagbokDB fills one DataSet, whose Ansvar, CashBalance, Saldo and Transreg tables
 * are then written in that order inside one transaction on the OPUS connection. Konto rows and a
 * closing Account cleanup go through MSSQLDM, and an existence check guards each row insert, so a
 * rerun skips rows already copied.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusConvert
    {
        #region DBManager Method
        /// <summary>
        /// The method returns nothing and reports no outcome to its caller. A failure either leaves
        /// the source unread, in which case nothing is written, or ends in the catch at the bottom,
        /// which rolls back the OPUS transaction.
        /// </summary>
        [OpusDB("Convert7051_KassadagbokDBToOpusDB", 7051, OpusAppVer.Opus71, 0, OPUS.Main.OpusBuild.General)]
        public void Convert7051_KassadagbokDBToOpusDB()
        {
            // Number and Message are only the ref outputs of the MSSQLDM.ExecuteSQLAdapter call in
            // the Konto loop. Their values are reset before each use and never inspected.
            int Number = 0;
            string Message = "";
            string KassadagbokDBIP = "";
            string KassadagbokDBName = "";

            // A single sql buffer is reused for every command. Each statement must therefore start
            // with a plain assignment so that no text from the previous command leaks into the
            // next one.
            string sql = "";

            // This starts as an empty DataSet so the Tables.Contains("Ansvar") check below works
            // even when the source is never read; in that case the whole write phase is skipped.
            DataSet KassadagbokDS = new DataSet();

            // Without registry settings nothing at all happens. The IP and name are filled through
            // the ref parameters only when this call returns true.
            if (KassadagbokGetRegistrySettings(ref KassadagbokDBIP, ref KassadagbokDBName))
            {
                // The builder is kept, not just its string, because the fallback below edits
                // InitialCatalog and reads UserID from it.
                SqlConnectionStringBuilder KassadagbokConnStrBuild = KassadagbokSetLogin(KassadagbokDBIP, KassadagbokDBName);

                // The connection object is created before the empty-string check. If the builder
                // is empty, the connection is never opened, the Open-state test fails and no data
                // is read.
                SqlConnection KassadagbokConnection = new SqlConnection(KassadagbokConnStrBuild.ToString());

                if (KassadagbokConnStrBuild.ToString() != "")
                {
                    try
                    {
                        // This is the normal path, in which the login already has access to the
                        // source database.
                        KassadagbokConnection.Open();
                    }
                    catch (Exception)
                    {
                        //adda anvandarnamn i db

                        try
                        {
                            // The fallback reuses the same server and credentials but points at
                            // master. That database is reachable even when the login has no user
                            // in the source database.
                            KassadagbokConnStrBuild.InitialCatalog = "master";
                            KassadagbokConnection = new SqlConnection(KassadagbokConnStrBuild.ToString());
                            KassadagbokConnection.Open();

                            // The database name goes inside square brackets with any ']' doubled,
                            // and the user ID goes inside single quotes with any ''' doubled. For
                            // example, a name like a]b becomes [a]]b]. The same UserID is passed
                            // as both the login and the user name, with db_owner as the role.
                            sql = "use [" + KassadagbokDBName.Replace("]", "]]") + "]" +
            " exec sp_adduser '" + KassadagbokConnStrBuild.UserID.Replace("'", "''") + "', '" + KassadagbokConnStrBuild.UserID.Replace("'", "''") + "', db_owner";

                            // The USE in this batch switches the session to the source database,
                            // and the connection stays open afterwards. As a result, the
                            // Open-state check below passes and the data is read over this
                            // connection.
                            SqlCommand cmd3 = new SqlCommand(sql, KassadagbokConnection);

                            // The timeout is 120 seconds here, while the OPUS commands below use
                            // 0, meaning no limit.
                            cmd3.CommandTimeout = 120;
                            cmd3.CommandType = CommandType.Text;
                            cmd3.ExecuteNonQuery();
                        }
                        catch (Exception e)
                        {
                            // If the grant fails too, this builds a fresh connection to the source
                            // database but does not open it. Its state is Closed, so no data is
                            // read and the conversion writes nothing.
                            KassadagbokConnection.Close();
                            // InitialCatalog is restored so the builder again names the source
                            // database rather than master.
                            KassadagbokConnStrBuild.InitialCatalog = KassadagbokDBName;
                            KassadagbokConnection = new SqlConnection(KassadagbokConnStrBuild.ToString());
                        }
                    }
                }

                // Data is read only from an open connection, which is either the first one or the
                // master fallback after the grant succeeded.
                if (KassadagbokConnection.State == System.Data.ConnectionState.Open)
                {
                    // The database name is passed alongside the connection. The returned DataSet
                    // replaces the empty one, and the loops below look up its tables by the names
                    // Ansvar, CashBalance, Saldo, Transreg and Konto.
                    KassadagbokDS = this.GetDataFromKassadagbokDB(KassadagbokConnection, KassadagbokDBName);
                }

                Number = 0;
                Message = "";


                // Only Ansvar is checked. The later loops index CashBalance, Saldo, Transreg and
                // Konto directly, so if any of them is absent, the indexer yields null and the
                // resulting exception lands in the catch, which rolls everything back.
                if (KassadagbokDS.Tables.Contains("Ansvar"))
                {

                    // The target connection is separate from the source connection and uses the
                    // OPUS login. Everything up to the commit runs on it under one transaction.
                    SqlConnection OpusConnection = new SqlConnection(this.LoginInfo.ConnectionString);

                    OpusConnection.Open();

                    // Every SqlCommand up to the commit is given this transaction. If any of them
                    // throws, the catch rolls back all Ansvar, CashBalance, Saldo and Transreg
                    // inserts together.
                    SqlTransaction OpusTransaction = OpusConnection.BeginTransaction();

                    try
                    {
                        // IDENTITY_INSERT allows explicit CashBalanceID values to be stored in the
                        // identity column. The setting is per session, so it must run on this same
                        // connection and transaction before the CashBalance inserts. It is turned
                        // off again just before the commit.
                        sql = "SET IDENTITY_INSERT CashBalance ON";

                        SqlCommand cmd = new SqlCommand(sql, OpusConnection, OpusTransaction);

                        // A CommandTimeout of 0 means no time limit for any command on the OPUS
                        // side.
                        cmd.CommandTimeout = 0;
                        cmd.CommandType = System.Data.CommandType.Text;
                        cmd.ExecuteNonQuery();

                        // Ansvar must be copied first. The Saldo and Transreg inserts later look
                        // up Business_ID and Rakenskapsid through the Ansvar table, and those
                        // lookups only find the rows written here because all writes share the
                        // same transaction.
                        foreach (DataRow rad in KassadagbokDS.Tables["Ansvar"].Rows)
                        {

                            // Rows without a Rakenskapsid are skipped entirely. This means neither
                            // the Ansvar insert nor the MainActor update runs for them.
                            if (rad["Rakenskapsid"] != DBNull.Value)
                            {

                                // Ansvar

                                sql = "if not exists (select Rakenskapsid FROM Ansvar WHERE Rakenskapsid = " + rad["Rakenskapsid"].ToString() + ") begin\n";

                                // The insert is keyed on Rakenskapsid, not AnsvarID, so a second
                                // source row with the same Rakenskapsid is not inserted.
                                sql += "INSERT INTO [Ansvar]( [AnsvarID],[Business_ID], [RakenskapsID],[Namn],[Signatur],[Period],[RedovisningsEnhet]) \n";
                                sql += "VALUES( \n";
                                // Business_ID is resolved inside SQL as the ActorID whose
                                // BusinessLicenseID equals Rakenskapsid. If no actor matches, the
                                // column gets NULL. If more than one actor matches, the subquery
                                // raises an error and the whole transaction rolls back.
                                sql = sql + OPUS.General.Functions.NotDBNullInt(rad["AnsvarID"]) + ", (Select ActorID " +
                                " FROM BusinessActor WHERE BusinessLicenseID = " + rad["Rakenskapsid"] + "), " + rad["Rakenskapsid"]
                                + "\n";

                                // Each nullable text column follows the same pattern: DBNull
                                // becomes a literal null, and any other value is quoted with
                                // single quotes doubled. For example, the text O'Neil is written
                                // as 'O''Neil'.
                                if (rad["Namn"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", '" + rad["Namn"].ToString().Replace("'", "''") + "' \n";
                                }

                                if (rad["Signatur"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", '" + rad["Signatur"].ToString().Replace("'", "''") + "' \n";
                                }

                                if (rad["Period"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", '" + rad["Period"].ToString().Replace("'", "''") + "' \n";
                                }

                                if (rad["RedovisningsEnhet"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", '" + rad["RedovisningsEnhet"].ToString().Replace("'", "''") + "' \n";
                                }

                                // The END closes the "if not exists ... begin" opened at the start
                                // of this statement. The VALUES list must hold exactly seven items
                                // to match the column list.
                                sql += ") END";
                                SqlCommand cmd1 = new SqlCommand(sql, OpusConnection, OpusTransaction);

                                cmd1.CommandTimeout = 0;
                                cmd1.CommandType = System.Data.CommandType.Text;
                                // The statement inserts at most one Ansvar row. It inserts nothing
                                // when the Rakenskapsid is already present, for example on a
                                // rerun.
                                cmd1.ExecuteNonQuery();

                                // MainActor, Update med OrgNr

                                sql = "Update MainActor set OrgNo = " + rad["AnsvarID"] + "\n";
                                // This update runs for every row that has a Rakenskapsid, even
                                // when the Ansvar insert above was skipped. It sets OrgNo to the
                                // row's AnsvarID on each MainActor linked through BusinessActor.
                                sql = sql + " where actorid in (Select ActorID from BusinessActor where BusinessLicenseID = " + rad["Rakenskapsid"] + ")";

                                SqlCommand cmd2 = new SqlCommand(sql, OpusConnection, OpusTransaction);

                                cmd2.CommandTimeout = 0;
                                cmd2.CommandType = System.Data.CommandType.Text;
                                // Like the insert, this command is part of the transaction, so a
                                // rollback also undoes these OrgNo changes.
                                cmd2.ExecuteNonQuery();
                            }
                        }

                        // Source CashBalanceID values are kept as they are, which is why
                        // IDENTITY_INSERT was switched on. Existing IDs are left untouched.
                        foreach (DataRow rad in KassadagbokDS.Tables["CashBalance"].Rows)
                        {
                            if (rad["CashBalanceID"] != DBNull.Value)
                            {
                                // The existence check uses the same ID that is inserted, so
                                // running this loop twice adds nothing the second time.
                                sql = "if not exists (select CashBalanceID FROM CashBalance WHERE CashBalanceID = " + rad["CashBalanceID"].ToString() + ") begin\n";

                                sql += "INSERT INTO [CashBalance]( [CashBalanceID],[InitialBalance] ,[ImportedOpus],[Buying],[CashInOut],[Keeping] ,[Difference],[DepositBank],[NewBalance],[RegDate],[PrintoutDate],[Signature] ,[ImportedOpusPaycard] ,[CountedKeeping]) \n";
                                sql += "VALUES( \n";
                                // NotDBNullDouble turns each amount into a double, and ToString
                                // uses the current culture. Replacing ',' with '.' lets SQL Server
                                // parse a value such as 12,5 from a comma-decimal culture as 12.5.
                                sql = sql + rad["CashBalanceID"] + "," + OPUS.General.Functions.NotDBNullDouble(rad["InitialBalance"]).ToString().Replace(",", ".") +
                                                "," + OPUS.General.Functions.NotDBNullDouble(rad["ImportedOpus"]).ToString().Replace(",", ".") +
                                                "," + OPUS.General.Functions.NotDBNullDouble(rad["Buying"]).ToString().Replace(",", ".") + "\n";

                                sql = sql + "," + OPUS.General.Functions.NotDBNullDouble(rad["CashInOut"]).ToString().Replace(",", ".") +
                                                "," + OPUS.General.Functions.NotDBNullDouble(rad["Keeping"]).ToString().Replace(",", ".") +
                                                "," + OPUS.General.Functions.NotDBNullDouble(rad["Difference"]).ToString().Replace(",", ".") + "\n";

                                sql = sql + "," + OPUS.General.Functions.NotDBNullDouble(rad["DepositBank"]).ToString().Replace(",", ".") + "," +
                                            OPUS.General.Functions.NotDBNullDouble(rad["NewBalance"]).ToString().Replace(",", ".") + "\n";

                                // Dates come as DateTime values and are rendered by
                                // GetSQLDateTime. DBNull again becomes a literal null.
                                if (rad["RegDate"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime((DateTime)rad["RegDate"]) + "\n";
                                }

                                if (rad["PrintoutDate"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime((DateTime)rad["PrintoutDate"]) + "\n";
                                }

                                if (rad["Signature"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", '" + rad["Signature"].ToString().Replace("'", "''") + "' \n";
                                }

                                // The last two amounts close the fourteen-value list matching the
                                // fourteen columns named above.
                                sql = sql + "," + OPUS.General.Functions.NotDBNullDouble(rad["ImportedOpusPaycard"]).ToString().Replace(",", ".") +
                                    "," + OPUS.General.Functions.NotDBNullDouble(rad["CountedKeeping"]).ToString().Replace(",", ".") + ") END";

                                SqlCommand cmd1 = new SqlCommand(sql, OpusConnection, OpusTransaction);
                                cmd1.CommandTimeout = 0;
                                cmd1.CommandType = System.Data.CommandType.Text;
                                cmd1.ExecuteNonQuery();
                            }
                        }

                        // Saldo rows are keyed on AnsvarID alone, so only one Saldo row per
                        // AnsvarID is ever inserted.
                        foreach (DataRow rad in KassadagbokDS.Tables["Saldo"].Rows)
                        {
                            if (rad["AnsvarID"] != DBNull.Value)
                            {
                                sql = "if not exists (select AnsvarID FROM Saldo WHERE AnsvarID = " + rad["AnsvarID"].ToString() + ") begin\n";

                                sql += "INSERT INTO [Saldo]( [AnsvarID], [Business_ID],[Datum] ,[Kontant],[Betalkort],[Cashkort],[Postgiro],[Bankgiro]) \n";
                                sql += "VALUES( \n";
                                // Business_ID is found in two steps. The inner query takes the
                                // first Ansvar Rakenskapsid for this AnsvarID, and the outer query
                                // finds the BusinessActor whose BusinessLicenseID is that value.
                                // This depends on the Ansvar rows written earlier in the same
                                // transaction.
                                sql = sql + OPUS.General.Functions.NotDBNullInt(rad["AnsvarID"]) +
                                           ", (Select ActorID " +
                                " FROM BusinessActor WHERE BusinessLicenseID = (Select TOP 1 Rakenskapsid from Ansvar where AnsvarID = " +
                                rad["AnsvarID"] + "))\n";


                                // Here Datum is text, not a DateTime. The first four characters
                                // are read as the year, the next two as the month and the next two
                                // as the day, and GetSQLDateTime then formats the DateTime built
                                // from them.
                                if (rad["Datum"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    try
                                    {
                                        sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime(
                                            new DateTime(int.Parse(rad["Datum"].ToString().Substring(0, 4)),
                                            int.Parse(rad["Datum"].ToString().Substring(4, 2)),
                                            int.Parse(rad["Datum"].ToString().Substring(6, 2)))
                                           ) + "\n";
                                    }
                                    catch (Exception)
                                    {


                                    }
                                }

                                // Five amounts follow, each converted to a double with the decimal
                                // comma replaced by a point, as in CashBalance.
                                sql = sql + ", " + OPUS.General.Functions.NotDBNullDouble(rad["Kontant"]).ToString().Replace(",", ".") +
                                            ", " + OPUS.General.Functions.NotDBNullDouble(rad["Betalkort"]).ToString().Replace(",", ".") +
                                            "," + OPUS.General.Functions.NotDBNullDouble(rad["Cashkort"]).ToString().Replace(",", ".") +
                                    "," + OPUS.General.Functions.NotDBNullDouble(rad["Postgiro"]).ToString().Replace(",", ".") +
                                    "," + OPUS.General.Functions.NotDBNullDouble(rad["Bankgiro"]).ToString().Replace(",", ".") + ") END";

                                SqlCommand cmd2 = new SqlCommand(sql, OpusConnection, OpusTransaction);

                                cmd2.CommandTimeout = 0;
                                cmd2.CommandType = System.Data.CommandType.Text;
                                cmd2.ExecuteNonQuery();

                            }
                        }


                        // Transreg must come after Ansvar because Business_ID is taken from the
                        // Ansvar row with the same AnsvarID.
                        foreach (DataRow rad in KassadagbokDS.Tables["Transreg"].Rows)
                        {
                            if (rad["TransID"] != DBNull.Value)
                            {
                                // TransID is both the existence key and the first inserted value.
                                sql = "if not exists (select TransID FROM Transreg WHERE TransID = " + rad["TransID"].ToString() + ") begin\n";
                                sql += "INSERT INTO [Transreg]([TransID],[Status],[KvittoID],[KontoID] ,[Belopp],[Kod],[AvstamningsID],[ExportID],[ImportID],[BehandlarID],[AnsvarID],[Business_ID],[Text],[Datum],[OverforingsID],[KontoBenamning],[Kvittointervall]) \n";
                                sql += "VALUES( \n";
                                sql = sql + rad["TransID"] + "\n";

                                if (rad["Status"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", '" + rad["Status"].ToString().Replace("'", "''") + "' \n";
                                }

                                // KvittoID, KontoID, Kod, AvstamningsID, ExportID and ImportID are
                                // appended as their raw ToString text, without quotes. Only Belopp
                                // goes through NotDBNullDouble and the comma-to-point replacement.
                                sql = sql + "," + rad["KvittoID"] + "," + rad["KontoID"] + "," + OPUS.General.Functions.NotDBNullDouble(rad["Belopp"]).ToString().Replace(",", ".") +
                                    "," + rad["Kod"] + "," + rad["AvstamningsID"] + "," + rad["ExportID"] + "," + rad["ImportID"] + "\n";

                                // BehandlarID and AnsvarID are appended as they stand, and
                                // Business_ID is read from the matching Ansvar row.
                                sql = sql + "," + rad["BehandlarID"] + "," + rad["AnsvarID"] + ",(Select Business_ID " +
                                " FROM Ansvar WHERE AnsvarID = " + rad["AnsvarID"] + ") \n";

                                if (rad["Text"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", '" + rad["Text"].ToString().Replace("'", "''") + "' \n";
                                }

                                // Datum is parsed the same way as in the Saldo loop: four
                                // characters for the year, then two for the month and two for the
                                // day.
                                if (rad["Datum"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    try
                                    {
                                        sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime(
                                            new DateTime(int.Parse(rad["Datum"].ToString().Substring(0, 4)),
                                            int.Parse(rad["Datum"].ToString().Substring(4, 2)),
                                            int.Parse(rad["Datum"].ToString().Substring(6, 2)))
                                           ) + "\n";
                                    }
                                    catch (Exception)
                                    {


                                    }
                                }

                                // OverforingsID is also appended unquoted.
                                sql = sql + "," + rad["OverforingsID"] + "\n";

                                if (rad["KontoBenamning"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", '" + rad["KontoBenamning"].ToString().Replace("'", "''") + "' \n";
                                }

                                if (rad["Kvittointervall"] == DBNull.Value)
                                {
                                    sql += ", null\n";
                                }
                                else
                                {
                                    sql = sql + ", '" + rad["Kvittointervall"].ToString().Replace("'", "''") + "' \n";
                                }

                                // This closes the seventeen-value list and the existence block.
                                sql += ") END";
                                SqlCommand cmd2 = new SqlCommand(sql, OpusConnection, OpusTransaction);

                                cmd2.CommandTimeout = 0;
                                cmd2.CommandType = System.Data.CommandType.Text;
                                cmd2.ExecuteNonQuery();
                            }
                        }

                        // Unlike the loops above, the Konto rows are not written with
                        // OpusTransaction. Every Account query and change goes through MSSQLDM,
                        // which receives no transaction object here.
                        foreach (DataRow rad in KassadagbokDS.Tables["Konto"].Rows)
                        {
                            if (rad["KontoNr"] != DBNull.Value)
                            {
                                Number = 0;
                                Message = "";

                                // The full BusinessActor list is fetched again for each Konto row.
                                // Each of its BusinessLicenseID values serves as an Accounting_ID,
                                // so one source account can produce one Account row per business.
                                DataSet ds1 = this.MSSQLDM.ExecuteSQLAdapter("SELECT ActorID, BusinessLicenseID FROM BusinessActor ", ref Number, ref Message);

                                if (ds1.Tables.Count > 0)
                                {
                                    int number = 0;
                                    string message = "";

                                    string AccountingID = "";

                                    // For each business, the code checks whether an account with
                                    // this number already exists, either as ExternNo text or as
                                    // InternNo.
                                    for (int i = 0; i < ds1.Tables[0].Rows.Count; i++)
                                    {
                                        AccountingID = ds1.Tables[0].Rows[i]["BusinessLicenseID"].ToString();

                                        // KontoNr is compared both as quoted text against ExternNo
                                        // and unquoted against InternNo.
                                        DataSet ds = this.MSSQLDM.ExecuteSQLAdapter("Select ExternNo, InternNo, AccountName from Account WHERE Accounting_ID = " + AccountingID + " AND (ExternNo = '" + rad["KontoNr"] + "' OR InternNo = " + rad["KontoNr"] + ")", ref number, ref message);

                                        // Nothing is done for a business when the adapter result
                                        // holds no table.
                                        if (ds.Tables.Count == 1)
                                        {
                                            // When no account matches, the code inserts a new one.
                                            // Otherwise it only renames the account, further
                                            // below.
                                            if (ds.Tables[0].Rows.Count == 0)
                                            {
                                                int kontotyp = 1;
                                                int kontoagare = 1;
                                                // The cast to int unboxes KontoNr directly, so the
                                                // source column must hold Int32 values. Egen, by
                                                // contrast, goes through Convert.ToInt32, which
                                                // accepts other numeric types.
                                                int int_kontonr = (int)rad["KontoNr"];
                                                int EgetKonto = Convert.ToInt32(rad["Egen"]);
                                                // Each branch below sets three values: an account
                                                // type, an owner and an internal number. The
                                                // defaults of 1, 1 and 0 apply to any path that does
                                                // not override them. For example, KontoNr 3100
                                                // yields kontotyp 3, kontoagare 1 and internNo 300.
                                                int internNo = 0;

                                                // Bankkonto
                                                if (int_kontonr == 3100 || int_kontonr == 3110)
                                                {
                                                    kontotyp = 3;
                                                    kontoagare = 1;
                                                    internNo = 300;
                                                }
                                                // Poståterbäringskonto
                                                else if (int_kontonr == 1485 || int_kontonr == 3180)
                                                {
                                                    kontotyp = 1;
                                                    kontoagare = 1;
                                                    internNo = 301;
                                                }
                                                // Kortkonto
                                                else if (int_kontonr == 8070 || int_kontonr == 8492)
                                                {
                                                    kontotyp = 3;
                                                    kontoagare = 1;
                                                    internNo = 302;
                                                }
                                                // Kapitalkonto
                                                else if (int_kontonr == 3102 || int_kontonr == 3561)
                                                {
                                                    kontotyp = 3;
                                                    kontoagare = 1;
                                                    internNo = 303;
                                                }
                                                // Leverantörsreskontrakonto
                                                else if (int_kontonr == 2420 || int_kontonr == 2700)
                                                {
                                                    kontotyp = 2;
                                                    kontoagare = 1;
                                                    internNo = 200;
                                                }
                                                // Kärlekskonto
                                                else if (int_kontonr == 2410 || int_kontonr == 2701)
                                                {
                                                    kontotyp = 2;
                                                    kontoagare = 1;
                                                    internNo = 201;
                                                }
                                                // Kontantkonto
                                                else if (int_kontonr == 1011 || int_kontonr == 1900 || int_kontonr == 1917)
                                                {
                                                    kontotyp = 1;
                                                    kontoagare = 3;
                                                    internNo = 100;
                                                }
                                                // Kassakonto
                                                else if (int_kontonr == 1909)
                                                {
                                                    kontotyp = 1;
                                                    kontoagare = 2;
                                                    internNo = 310;
                                                }
                                                // Betalkortkonto
                                                else if (int_kontonr == 101 || int_kontonr == 1481 || int_kontonr == 1918 || int_kontonr == 1925)
                                                {
                                                    kontotyp = 1;
                                                    kontoagare = 3;
                                                    internNo = 101;
                                                }
                                                // Plusgirokonto
                                                else if (int_kontonr == 1484 || int_kontonr == 1930 || int_kontonr == 35200)
                                                {
                                                    kontotyp = 1;
                                                    kontoagare = 3;
                                                    internNo = 105;
                                                }
                                                else if (int_kontonr == 5990)
                                                {
                                                    // Account 5990 has no comment of its own and maps to
                                                    // type 4, owner 2 with no internal number.
                                                    kontotyp = 4;
                                                    kontoagare = 2;
                                                    internNo = 0;
                                                }
                                                // Bankgirokonto
                                                else if (int_kontonr == 1483 || int_kontonr == 1932 || int_kontonr == 35300)
                                                {
                                                    kontotyp = 1;
                                                    kontoagare = 3;
                                                    internNo = 106;
                                                }
                                                // Bankgirokonto, spärrat kladdkonto
                                                else if (int_kontonr == 7350 || int_kontonr == 7830 || int_kontonr == 7854)
                                                {
                                                    kontotyp = 4;
                                                    kontoagare = 1;
                                                    internNo = 400;
                                                }
                                                else if (int_kontonr == 8050 || int_kontonr == 8421)
                                                {
                                                    // Accounts 8050 and 8421 map to type 3, owner 1 and
                                                    // internNo 305.
                                                    kontotyp = 3;
                                                    kontoagare = 1;
                                                    internNo = 305;
                                                }
                                                // Underkonto
                                                else if (int_kontonr == 1500)
                                                {
                                                    kontotyp = 1;
                                                    kontoagare = 1;
                                                    internNo = 150;
                                                }
                                                // Givmkonto
                                                else if (int_kontonr == 1213) // 1213 är Givmkonto
                                                {
                                                    kontotyp = 1;
                                                    kontoagare = 1;
                                                    internNo = 107;
                                                }
                                                // Kostnadskonton
                                                else if (int_kontonr == 6800 || int_kontonr == 6890 || int_kontonr == 6940)
                                                {
                                                    kontotyp = 4;
                                                    kontoagare = 2;
                                                    internNo = 0;
                                                }
                                                // Andra Besvärliga Konton
                                                else
                                                {
                                                    // Account numbers not listed above are classified by
                                                    // their name in Benamning. The match is exact and
                                                    // case-sensitive, so "bank" falls to the default
                                                    // branch.
                                                    switch (rad["Benamning"].ToString())
                                                    {
                                                        case "Privat":

                                                            kontotyp = 1;
                                                            kontoagare = 3;
                                                            internNo = 0;

                                                            break;


                                                        case "Bank":

                                                            kontotyp = 1;
                                                            kontoagare = 3;
                                                            internNo = 105;
                                                            break;

                                                        case "Kort":

                                                            kontotyp = 1;
                                                            kontoagare = 3;
                                                            internNo = 101;
                                                            break;

                                                        case "Personalkostnader":

                                                            kontotyp = 4;
                                                            kontoagare = 2;
                                                            internNo = 0;
                                                            break;

                                                        case "Kontorrekvisita":

                                                            kontotyp = 4;
                                                            kontoagare = 2;
                                                            internNo = 0;
                                                            break;

                                                        case "Andre kontorkostnader":

                                                            kontotyp = 4;
                                                            kontoagare = 2;
                                                            internNo = 0;
                                                            break;

                                                        case "Porto":

                                                            kontotyp = 4;
                                                            kontoagare = 2;
                                                            internNo = 0;
                                                            break;

                                                        // Default lägga in Typerna
                                                        default:

                                                            // Names not listed above are classified by the Egen
                                                            // value. Values 0, 2 and anything other than 1 all
                                                            // give type 1 with owner 3; only 1 gives type 4 with
                                                            // owner 2.
                                                            if (EgetKonto == 0)
                                                            {
                                                                kontotyp = 1;
                                                                kontoagare = 3;
                                                            }
                                                            // Kostnadskonto -> är inte 1,2 eller 3, "4" är Kostnader
                                                            else if (EgetKonto == 1)
                                                            {
                                                                kontotyp = 4;
                                                                kontoagare = 2;
                                                            }
                                                            // Leverantörsskuldkonto
                                                            else if (EgetKonto == 2)
                                                            {
                                                                kontotyp = 1;
                                                                kontoagare = 3;
                                                            }
                                                            else
                                                            {
                                                                kontotyp = 1;
                                                                kontoagare = 3;
                                                            }
                                                            // Every default outcome gets internNo 0, so the
                                                            // account is inserted with a NULL InternNo.
                                                            internNo = 0;

                                                            break;
                                                    }
                                                }


                                                // An internNo of 0 means no internal number, so
                                                // InternNo is written as NULL. Any other value is
                                                // written as given, for example 300 for KontoNr
                                                // 3100.
                                                if (internNo == 0)
                                                {
                                                    // KontoNr becomes the ExternNo text and Benamning
                                                    // becomes the AccountName, with quotes doubled.
                                                    // Every new account is created with Active set to 1.
                                                    this.MSSQLDM.ExecuteSQL(
                                                   "INSERT INTO dbo.Account([Accounting_ID],[InternNo],[ExternNo],[AccountName],[AccountType],[AccountOwner], [Active]) " +
                                                   "VALUES(" + AccountingID + ", NULL,'" + rad["KontoNr"] + "','" + rad["Benamning"].ToString().Replace("'", "''") + "'," + kontotyp + "," + kontoagare + ",1) "
                                                   );

                                                }
                                                else
                                                {
                                                    // This is the same insert with a numeric InternNo
                                                    // taken from the mapping above.
                                                    this.MSSQLDM.ExecuteSQL(
                                                        "INSERT INTO dbo.Account([Accounting_ID],[InternNo],[ExternNo],[AccountName],[AccountType],[AccountOwner], [Active]) " +
                                                        "VALUES(" + AccountingID + "," + internNo + ",'" + rad["KontoNr"] + "','" + rad["Benamning"].ToString().Replace("'", "''") + "'," + kontotyp + "," + kontoagare + ",1) "
                                                        );
                                                }

                                            }
                                            else if (ds.Tables[0].Rows[0]["AccountName"].ToString() != rad["Benamning"].ToString())
                                            {
                                                // The existing account is renamed only when its
                                                // first match's name differs from Benamning. Because
                                                // the update uses the same WHERE clause as the
                                                // lookup, every matching row for this business is
                                                // renamed.
                                                this.MSSQLDM.ExecuteSQL("UPDATE dbo.Account SET AccountName = '" +
                                               rad["Benamning"].ToString().Replace("'", "''") + "' WHERE Accounting_ID = " + AccountingID + " AND (ExternNo = '" + rad["KontoNr"] + "' OR InternNo = " + rad["KontoNr"] + ")");
                                            }

                                        }

                                    }
                                }
                            }
                        }

                        // IDENTITY_INSERT is switched off on the same session before committing,
                        // so later inserts into CashBalance get generated IDs again.
                        sql = "SET IDENTITY_INSERT CashBalance OFF";

                        SqlCommand cmd3 = new SqlCommand(sql, OpusConnection, OpusTransaction);

                        cmd3.CommandTimeout = 0;
                        cmd3.CommandType = System.Data.CommandType.Text;
                        cmd3.ExecuteNonQuery();


                        // The commit makes the Ansvar, MainActor, CashBalance, Saldo and Transreg
                        // changes permanent together. Once it has run, the catch below cannot undo
                        // them.
                        OpusTransaction.Commit();
                        OpusConnection.Close();

                        this.MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=1 WHERE AccountType='A'");
                        this.MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=2 WHERE AccountType='L'");
                        this.MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=3 WHERE AccountType='I'");
                        this.MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=4 WHERE AccountType='C'");
                        // As a final step, every account without an ExternNo, whether NULL or
                        // empty, is deleted.
                        this.MSSQLDM.ExecuteSQL("Delete from Account where ExternNo is null or Externno = ''");
                    }
                    catch (Exception e)
                    {
                        // Rollback is attempted only while the connection is still open. Callers
                        // see no exception either way, so a failed conversion returns just like a
                        // successful one.
                        if (OpusConnection.State == System.Data.ConnectionState.Open)
                        {
                            OpusTransaction.Rollback();
                            OpusConnection.Close();
                        }
                    }
                }
            }
        }


        #endregion
    }
}
