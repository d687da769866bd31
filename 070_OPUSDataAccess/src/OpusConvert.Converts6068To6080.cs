/*
 * Runs numbered conversion steps for OpusConvert that copy and reshape rows from older tables
 * (Waitinglist, Booking with TimeAvtale, PasientTableOld, NesteRecall, Helse, MedPreDef,
 * CompanyTableOld, ICD10) into newer ones. Most steps open their own SqlConnection from
 * LoginInfo.ConnectionString, run all their statements through one reused SqlCommand bound to a
 * single transaction, commit at the end, and roll back and rethrow on any exception.
 * Convert6070_Recall instead sends each statement through MSSQLDM.ExecuteSQL and opens no
 * transaction of its own. Several steps first read source rows with MSSQLDM.ExecuteSQLAdapter and
 * then build one INSERT per row by string concatenation. Two static helpers extract tagged text
 * from Helse.tagDescription for Convert6075, and GetScheme and GetWorkingHours look up an
 * employee's scheme and its Timer rows.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Threading;

using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusConvert
	{
		/// <summary>
		/// Adds a temporary OldWaitinglistID column so that each new BaseBookingObject row records
		/// the WaitingListID it came from. The GhostBookingObject insert joins on that column to
		/// learn each new BaseBookingID, and the column is then dropped. Because SQL Server DDL is
		/// transactional, the ALTERs are undone together with the inserts when the step rolls back.
		/// </summary>
		[OpusDB("Convert6068_WaitingList",6068,OpusAppVer.Opus51,0, OPUS.Main.OpusBuild.General)]
		public void Convert6068_WaitingList()
		{
			SqlConnection cnDB = new SqlConnection(this.LoginInfo.ConnectionString);
			cnDB.Open();
			// The transaction starts before the try block, so the catch can roll back every
			// statement of the step, including the column add and drop.
			SqlTransaction trsOB = cnDB.BeginTransaction();
			try
			{
				string strSQL = "";
				// One command is reused for every statement, and only CommandText changes. It is
				// bound to trsOB because SqlClient refuses commands on a connection with a pending
				// transaction unless they are enlisted in it.
				SqlCommand sqlCommand = new SqlCommand(strSQL, cnDB,trsOB);
				// A timeout of 0 removes the ADO.NET time limit, so long conversions on large
				// tables are not cut off.
				sqlCommand.CommandTimeout = 0;
				sqlCommand.CommandType	= CommandType.Text;


				// Convert the Waitinglist
				//
				strSQL = "ALTER TABLE [BaseBookingObject] ADD OldWaitinglistID  int NULL";
				// Must run before the INSERT below, which names OldWaitinglistID in its column
				// list.
				sqlCommand.CommandText  = strSQL;
				sqlCommand.ExecuteNonQuery();

				strSQL = "INSERT INTO [BaseBookingObject]\n";
				strSQL += "           ([OldWaitinglistID]\n";
				strSQL += "\t\t   ,[Business_ID]\n";
				strSQL += "           ,[BookingCategory_GUID]\n";
				strSQL += "           ,[RegByUser_ID]\n";
				strSQL += "           ,[RegDate]\n";
				strSQL += "           ,[RevDate]\n";
				strSQL += "           ,[Duration]\n";
				strSQL += "           ,[Description]\n";
				strSQL += "           ,[BookingCode]\n";
				strSQL += "           ,[Busy]\n";
				strSQL += "           ,[Private]\n";
				strSQL += "\t\t\t,[AllDayEvent]\n";
				strSQL += "\t\t\t,[IsRecurring])\n";
				// Select items map by position to the column list. WaitingListID goes to
				// OldWaitinglistID and RID goes through dbo.GetNewRID into Business_ID. A null
				// RegDate becomes the current time, a null AppointmentDuration becomes 5, and
				// TreatmentText is cut to 300 characters. Busy is 1, and Private, AllDayEvent and
				// IsRecurring are 0.
				strSQL += "Select WaitingListID,dbo.GetNewRID(RID),null,null,ISNULL(RegDate,getDate()),getDate() as RevDate,ISNULL(AppointmentDuration,5),CONVERT(varchar(300),TreatmentText),null,1,0,0,0\n";
				// The same Mainactor filter is repeated in the ghost insert, so both inserts cover
				// the same waiting list rows.
				strSQL += "From Waitinglist where PID in (Select ActorID from Mainactor)\n";
				sqlCommand.CommandText  = strSQL;
				sqlCommand.ExecuteNonQuery();

				strSQL = "INSERT INTO [GhostBookingObject]\n";
				strSQL += "           ([GhostBookingID]\n";
				strSQL += "           ,[OriginalBooking_ID]\n";
				strSQL += "           ,[Actor_ID]\n";
				strSQL += "           ,[RespEmployee_ID]\n";
				strSQL += "           ,[GhostType]\n";
				strSQL += "           ,[ShortNotice]\n";
				strSQL += "           ,[Priority]\n";
				strSQL += "           ,[Notes])\n";
				// GhostBookingID takes the new BaseBookingID, so the ghost row shares its key with
				// its base row. GhostType is 1 and OriginalBooking_ID is null.
				strSQL += " Select BaseBookingID,null,PID,dbo.GetNewBID(BID),1,ShortNotice,[Priority],[Notes] from \n";
				// Only rows inserted just above have a non-null OldWaitinglistID, because the
				// column was created empty in this transaction. Older BaseBookingObject rows
				// therefore never join.
				strSQL += "BasebookingObject  inner join Waitinglist  on [OldWaitingListID] = [WaitingListID] where PID in (Select ActorID from Mainactor)";
				sqlCommand.CommandText  = strSQL;
				sqlCommand.ExecuteNonQuery();
				
				// Dropped only after the ghost insert, which still needs the column for its join.
				strSQL = "ALTER TABLE [BaseBookingObject] DROP COLUMN OldWaitinglistID";
				sqlCommand.CommandText  = strSQL;
				sqlCommand.ExecuteNonQuery();
				trsOB.Commit();
			}
			catch(Exception e)
			{
				// Undoes every statement of the step, then passes the exception on to the caller.
				// The catch blocks of the other transactional steps work the same way.
				trsOB.Rollback();
				throw e;
			}
		}

		#region CONVERT 6069

		/// <summary>
		/// Turns cancelled (status 2) and absent (status 3) bookings into ghost bookings. Candidate
		/// rows are read first through MSSQLDM, outside the transaction. Then each row gets a
		/// BaseBookingObject insert and a GhostBookingObject insert, and Period rows are copied
		/// last. If the read returns no "Table", no transaction is opened and nothing is written.
		/// </summary>
		[OpusDB("Convert6069_TimeAvtaleToAbsenteeCancelled",6069,OpusAppVer.Opus51,0, OPUS.Main.OpusBuild.General)]
		public void Convert6069_TimeAvtaleToAbsenteeCancelled()
		{
			string	strSQL			= "";
			SqlTransaction trsOB;

			SqlConnection cnDB = new SqlConnection(this.LoginInfo.ConnectionString);
			cnDB.Open();
	
			// Select all cancelled time that has not booking = status=2 with status = 1, no status = 1 in third part
			// Select all absented bookings, status = 3 and not training
			// Select rows that has not been converted before
			strSQL="";
			// The WHERE conditions on M and T discard rows whose LEFT JOIN found no match, because
			// NULL never equals 1 or 0. The joins therefore behave as inner joins.
			strSQL+="SELECT  B.*\n"; 
			strSQL+="FROM Booking AS B  LEFT JOIN MainActor AS M ON M.ActorID = B.Actor_ID\n"; 
			strSQL+=" LEFT JOIN TimeAvtale AS T ON T.ID = B.BookingID \n"; 
			strSQL+="WHERE B.Status IN (2, 3) AND M.ActorType = 1 \n"; 
			// The subquery is correlated on the actor. A booking is skipped when the same actor
			// has any status 1 BookingObject that starts after it.
			strSQL+="AND NOT Actor_ID IN (SELECT Actor_ID FROM BookingObject where Actor_ID = B.Actor_ID and Status = 1 AND [Start] > B.[Start])\n"; 
			// Skips bookings that already have a ghost of type 2 or 3. Ghosts written below use
			// the booking's Status as GhostType, so running the step again does not convert the
			// same booking twice.
			strSQL+="AND NOT B.BookingID IN (SELECT OriginalBooking_ID FROM GhostBookingObject WHERE GhostTYpe IN (2, 3))\n"; 
			strSQL+="AND T.UteblittOK = 0\n"; 
			strSQL+="ORDER BY  Bookingid, Actor_ID, Status, b.RespEmployee_ID, [Start]\n"; 

			int intRecords = 0;
			string strError = "";
			DataSet dsTemp = this.MSSQLDM.ExecuteSQLAdapter(strSQL, ref intRecords, ref strError);
			if(dsTemp.Tables.Contains("Table"))
			{

				// The transaction covers only the writes. The candidate read above ran through
				// MSSQLDM.
				trsOB = cnDB.BeginTransaction();
				try
				{
					strSQL="";
					SqlCommand sqlCommand = new SqlCommand(strSQL, cnDB, trsOB);
					sqlCommand.CommandTimeout = 0;
					sqlCommand.CommandType	= CommandType.Text;
			
					Int32 intRID = 0;
			
					foreach(DataRow drTemp in dsTemp.Tables["Table"].Rows)
					{
						// Insert into Basebooking with the status set to zero
						strSQL  = "INSERT INTO [BaseBookingObject]\n";
						strSQL += "           ([Business_ID]\n";
						strSQL += "           ,[BookingCategory_GUID]\n";
						strSQL += "           ,[RegByUser_ID]\n";
						strSQL += "           ,[RegDate]\n";
						strSQL += "           ,[RevDate]\n";
						strSQL += "           ,[Duration]\n";
						strSQL += "           ,[Description]\n";
						strSQL += "           ,[BookingCode]\n";
						strSQL += "           ,[Busy]\n";
						strSQL += "           ,[Private]\n";
						strSQL += ",[AllDayEvent]\n";
						strSQL += ",[IsRecurring])\n";
						// A DBNull Business_ID is written as the SQL literal null, not as an empty
						// value.
						if (drTemp["Business_ID"] != System.DBNull.Value)
						{
							strSQL += "VALUES(" + drTemp["Business_ID"]?.ToString() + "\n";
						}
						else
						{
							strSQL += "VALUES(null\n";
						}
						// RegDate is unboxed directly, so a DBNull RegDate throws and rolls back
						// the whole step.
						strSQL += ",null,null," + OPUS.General.Functions.GetSQLDateTime((DateTime)drTemp["RegDate"]) + ",getDate(),\n";
						strSQL += drTemp["Duration"]?.ToString() + "," + OPUS.General.Functions.GetSQLString(drTemp["Description"].ToString()) + ",null,1,0,0,0)\n";
						// Appending SELECT @@Identity to the same batch lets ExecuteScalar return
						// the identity created by the INSERT. NotDBNullInt turns it into the key
						// for the ghost row.
						strSQL += " SELECT @@Identity\n";
						sqlCommand.CommandText  = strSQL;
						intRID = OPUS.General.Functions.NotDBNullInt(sqlCommand.ExecuteScalar());

						// Then insert into GhostBooking with the new BaseBookingID
						strSQL  = "INSERT INTO [GhostBookingObject]\n";
						strSQL += "           ([GhostBookingID]\n";
						strSQL += "           ,[OriginalBooking_ID]\n";
						strSQL += "           ,[Actor_ID]\n";
						strSQL += "           ,[RespEmployee_ID]\n";
						strSQL += "           ,[GhostType]\n";
						strSQL += "           ,[ShortNotice])\n";
						// GhostBookingID is the identity just read. OriginalBooking_ID is the
						// source BookingID, GhostType is the booking Status (2 or 3 after the
						// filter), and ShortNotice is 0.
						strSQL += " VALUES(" + intRID.ToString();
						strSQL += ", " + drTemp["BookingID"]?.ToString(); 
						strSQL += ", " + drTemp["Actor_ID"]?.ToString() + "," + (drTemp["RespEmployee_ID"] == System.DBNull.Value ? "null" : drTemp["RespEmployee_ID"].ToString()) + "," + drTemp["Status"]?.ToString() + ", 0)";
						sqlCommand.CommandText  = strSQL;
						sqlCommand.ExecuteNonQuery();
					}
					// Finally insert all the Period rows into the new basebooking rows
					// Insert into Period
					strSQL="";
					// Runs once after the loop. It copies each source booking's Period rows to its
					// type 2 or 3 ghost, matched through ghostbooking.OriginalBooking_ID.
					strSQL += "INSERT INTO Period\n";
					strSQL += "(Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride)\n"; 
					strSQL += "select GB.GhostBookingID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride \n"; 
					strSQL += "from Booking LEFT JOIN Period ON Booking.BookingID = period.Booking_ID LEFT JOIN ghostbooking AS GB ON GB.OriginalBooking_ID = Booking.BookingID\n"; 
					strSQL += "LEFT JOIN Period AS GBP ON GB.GhostbookingID = GBP.Booking_ID\n"; 
					// Ghosts that already have Period rows are left out, so their periods are not
					// copied again.
					strSQL += "where GB.ghosttype in (2,3) AND GB.GhostbookingID NOT IN (SELECT Booking_ID FROM Period WHERE  GB.ghosttype in (2,3))\n"; 
					sqlCommand.CommandText  = strSQL;
					sqlCommand.ExecuteNonQuery();

					trsOB.Commit();
				}
				catch(Exception e)
				{
					trsOB.Rollback();
					throw e;
				}
			}
		}

		#endregion

		#region CONVERT 6070

		/// <summary>
		/// Converts recall data in two passes, with no transaction opened here. The first pass
		/// builds RecallSetting rows and their RecallTimeDesires from PasientTableOld. The second
		/// pass builds Recall rows from NesteRecall. Each INSERT is a separate MSSQLDM.ExecuteSQL
		/// call, so rows already written stay if a later call fails.
		/// </summary>
		[OpusDB("Convert6070_Recall",6070,OpusAppVer.Opus51,70, OPUS.Main.OpusBuild.General)]
		public void Convert6070_Recall()
		{
			string		strSQL			= "";
			Int32 		intRecords		= 0;
			string 		strError 		= "";
			
			//Convert Recall of do not recall type
			// Kun pasienter med aktuelle verdier
			strSQL  = "SELECT [ID], [RecBegrensning], RingerSelv,RecMerknad,\n";
			strSQL += "[RecTid11], [RecTid12], [RecTid13], [RecTid14], \n";
			strSQL += "[RecTid21], [RecTid22], [RecTid23], [RecTid24], \n";
			strSQL += "[RecTid31], [RecTid32], [RecTid33], [RecTid34], \n";
			strSQL += "[RecTid41], [RecTid42], [RecTid43], [RecTid44], \n";
			strSQL += "[RecTid51], [RecTid52], [RecTid53], [RecTid54], \n";
			strSQL += "[RecTid61], [RecTid62], [RecTid63], [RecTid64], \n";
			strSQL += "[RecTid71], [RecTid72], [RecTid73], [RecTid74], \n";
			strSQL += "[RecDag1], [RecDag2], [RecDag3], [RecDag4], [RecDag5], [RecDag6], [RecDag7]\n";
			strSQL += "FROM PasientTableOld INNER JOIN PatientACTOR on PasientTableOld.ID = ActorID \n";
			// A patient is taken when any one of the three conditions holds, and gets exactly one
			// RecallSetting row.
			strSQL += "Where (RecBegrensning = 1 OR  RingerSelv = 1 OR NOT RecMerknad is NULL) ";

			DataSet dsTemp = this.MSSQLDM.ExecuteSQLAdapter(strSQL, ref intRecords, ref strError);
			if(dsTemp.Tables.Contains("Table"))
			{
				foreach(DataRow drTemp in dsTemp.Tables["Table"].Rows)
				{
					// A GUID is generated per patient so that the RecallSetting row and its
					// RecallTimeDesires rows can share the same key.
					System.Guid strTemp = Guid.NewGuid();
					// Caps the note at 500 characters; for example, a 620-character note is cut to
					// its first 500. A DBNull note gives "" and length 0. Quotes are replaced by
					// spaces of equal length, so the cap computed here still fits the replaced
					// text.
					Int32 intTemp = drTemp["RecMerknad"].ToString().Length;
					if(intTemp > 500)
						intTemp = 500;
					// Insert into RecallSetting the do not recall var
					strSQL = "INSERT INTO [RecallSetting]([RecallSettingGUID], [Patient_ID], [NotifyType], [Notes], [TimeDesires], [SelfCaller], [Blank]) \n";
					strSQL += "VALUES('"+ strTemp.ToString() + "'," + drTemp["ID"].ToString() ;
					strSQL += ",7,'" + drTemp["RecMerknad"].ToString().Replace("'"," ").Substring(0,intTemp) +"'";
					// RecBegrensning fills TimeDesires and RingerSelv fills SelfCaller, both
					// converted with NotDBNullBoolToSQL.
					strSQL += "," + OPUS.General.Functions.NotDBNullBoolToSQL(drTemp["RecBegrensning"]) + "," + OPUS.General.Functions.NotDBNullBoolToSQL(drTemp["RingerSelv"]);
					strSQL += ",0)";
					this.MSSQLDM.ExecuteSQL(strSQL, ref intRecords, ref strError); 
					// Insert into RecallSetting the specific Time
					for(Int32 intCount = 1; intCount < 8; intCount++)
					{
						// The value is unboxed to bool, so a DBNull RecDag value would throw.
						if((bool)drTemp["RecDag" + intCount.ToString()])
						{
							// Slots 1 and 2 form the first start/end window of the day. A window
							// is inserted only when both ends are non-null.
							if(!(drTemp["RecTid" + intCount.ToString() + "1"] is System.DBNull))
							{
								DateTime tmpDateTime = (DateTime)drTemp["RecTid" + intCount.ToString() + "1"];
								// Keeps only the hour and minute and moves them onto
								// 2000-01-{day}. For example, on day 3 a value of 08:15:40 becomes
								// 2000-01-03 08:15:00. Day 1 to 7 is always a valid January date.
								tmpDateTime = new DateTime(2000 ,1,intCount, tmpDateTime.Hour, tmpDateTime.Minute, 0);
								if(!(drTemp["RecTid" + intCount.ToString() + "2"] is System.DBNull))
								{
                                    DateTime tmpDateTime1 = (DateTime)drTemp["RecTid" + intCount.ToString() + "2"];
									tmpDateTime1 = new DateTime(2000 ,1,intCount, tmpDateTime1.Hour, tmpDateTime1.Minute, 0);
									// Times that are equal after normalising make an empty window,
									// which is skipped. For example, 08:00:00 and 08:00:30 both
									// become 08:00.
									if(tmpDateTime != tmpDateTime1)
									{
										strSQL = "INSERT INTO RecallTimeDesires([RecallTimeDesiresGUID], [RecallSetting_GUID], [DayIndex], [StartTime], [EndTime]) \n";
										strSQL += " VALUES(newid(),'" + strTemp.ToString() + "'," + intCount.ToString() + "," + OPUS.General.Functions.GetSQLDateTime(tmpDateTime)  + "," + OPUS.General.Functions.GetSQLDateTime(tmpDateTime1) + ")";
										this.MSSQLDM.ExecuteSQL(strSQL, ref intRecords, ref strError); 
									}
								}
							}
							// Slots 3 and 4 form the second window of the day and follow the same
							// rules as slots 1 and 2.
							if(!(drTemp["RecTid" + intCount.ToString() + "3"] is System.DBNull))
							{
                                DateTime tmpDateTime = (DateTime)drTemp["RecTid" + intCount.ToString() + "3"];
								tmpDateTime = new DateTime(2000 ,1,intCount, tmpDateTime.Hour, tmpDateTime.Minute, 0);
								if(!(drTemp["RecTid" + intCount.ToString() + "4"] is System.DBNull))
								{
                                    DateTime tmpDateTime1 = (DateTime)drTemp["RecTid" + intCount.ToString() + "4"];
									tmpDateTime1 = new DateTime(2000 ,1,intCount, tmpDateTime1.Hour, tmpDateTime1.Minute, 0);
									if(tmpDateTime != tmpDateTime1)
									{
										strSQL = "INSERT INTO RecallTimeDesires([RecallTimeDesiresGUID], [RecallSetting_GUID], [DayIndex], [StartTime], [EndTime]) \n";
										strSQL += " VALUES(newid(),'" + strTemp.ToString() + "'," + intCount.ToString() + "," + OPUS.General.Functions.GetSQLDateTime(tmpDateTime)  + "," + OPUS.General.Functions.GetSQLDateTime(tmpDateTime1) + ")";
										this.MSSQLDM.ExecuteSQL(strSQL, ref intRecords, ref strError); 
									}
								}
							}
						}
					}
				}
			}

			//Convert Recall

			// Statement undercover rows that has a new workervalue
			strSQL  = " Select PID,dbo.GetNewBID(BID) as BID,dbo.GetNewRID(NesteRecall.RID) as RecallRID,dbo.GetNewRID(WorkerTableOLD.RID) as WorkerRID\n";
			strSQL += ",Lengde,Intervall,Dato,Tekst from \n";
			strSQL += "NesteRecall inner join WorkerTableOLD on \n";
			strSQL += "NesteRecall.BID  = WorkerTableOLD.ID inner join PatientActor on ActorID = PID WHERE NOT Intervall is NULL AND Dato between '01/01/1901'  AND '01/01/2079'\n";
 			dsTemp = this.MSSQLDM.ExecuteSQLAdapter(strSQL, ref intRecords, ref strError);
			if(dsTemp.Tables.Contains("Table"))
			{
				foreach(DataRow drTemp in dsTemp.Tables["Table"].Rows)
				{
					// The name holds an RID. RecallRID is used when present, otherwise WorkerRID,
					// and rows where both are null are skipped.
					Int32 intBID = 0;
					if(!(drTemp["RecallRID"] is System.DBNull))
					{
						intBID = (int)drTemp["RecallRID"];
					}
					else
					{
						if (drTemp["WorkerRID"] is System.DBNull)
							continue;
						intBID = (int)drTemp["WorkerRID"];
					}
					// These assignments change only the in-memory row, not the source table. A
					// DBNull length becomes 0.
					if(drTemp["Lengde"] is System.DBNull)
						drTemp["Lengde"] = 0;
					if(drTemp["Lengde"].ToString() != "")
					{
						// The unboxing cast expects a smallint value. Lengths above 255 are
						// clamped, for example 300 becomes 255.
						if((Int16)drTemp["Lengde"] > 255)
							drTemp["Lengde"] = 255;
					}
					else
						drTemp["Lengde"] = 0;

					// Statement to insert a recall
					strSQL = "INSERT INTO [Recall]([RecallGUID], [Patient_ID], [Business_ID], \n";
					strSQL += "[Employee_ID],  [RecallInterval], [NextRecall],[BookingDuration], [SchedulerText])  \n";
					strSQL += " VALUES(newid()," + drTemp["PID"].ToString() + "," + intBID.ToString() + ","; 
					// DBNull.ToString() returns "", so a BID that dbo.GetNewBID could not map is
					// written as NULL.
					if(drTemp["BID"].ToString() != "")
					{
						strSQL += drTemp["BID"].ToString() + " ,\n";
					}
					else
					{
						strSQL += "NULL ,\n";
					}  
					// Dato and Tekst are formatted by GetSQLDate and GetSQLString. Intervall and
					// Lengde are inserted as their plain text.
					strSQL += drTemp["Intervall"].ToString() + "," + OPUS.General.Functions.GetSQLDate(drTemp["Dato"]) + "," + drTemp["Lengde"].ToString() + "," + OPUS.General.Functions.GetSQLString(drTemp["Tekst"]) + ")";
					this.MSSQLDM.ExecuteSQL(strSQL, ref intRecords, ref strError); 
				}
			}
		}
		#endregion

		#region CONVERT 6071

		/// <summary>
		/// Writes one BookingHistory row for each cancelled or absent booking that has no history
		/// of type 3 or 4. Its result is independent of whether Convert6069 has run. Type is Status
		/// + 1, so status 2 gives 3 and status 3 gives 4, and these are the same types the filter
		/// excludes on a rerun.
		/// </summary>
		[OpusDB("Convert6071_TimeAvtaleToAbsenteeCancelledStatistics",6071,OpusAppVer.Opus51,0, OPUS.Main.OpusBuild.General)]
		public void Convert6071_TimeAvtaleToAbsenteeCancelledStatistics()
		{
			string	strSQL			= "";
			SqlTransaction trsOB;

			SqlConnection cnDB = new SqlConnection(this.LoginInfo.ConnectionString);
			cnDB.Open();
	
			// This statement will convert all booking omitting the convertion in
			// Convert6069 that created only these appointment with status=2 to ghostbooking
			// This convert procedure is created to insert the BookingHistory records of type
			// canceled and absentee for these bookings
			strSQL="";
			strSQL+="SELECT  B.*\n"; 
			strSQL+="FROM Booking AS B  LEFT JOIN MainActor AS M ON M.ActorID = B.Actor_ID\n"; 
			strSQL+=" LEFT JOIN TimeAvtale AS T ON T.ID = B.BookingID \n"; 
			strSQL+="WHERE B.Status = 2 AND M.ActorType = 1 \n"; 
			strSQL+="AND NOT B.BookingID IN (SELECT OldBooking_ID FROM BookingHistory WHERE Type IN (3, 4))\n"; 
			strSQL+="AND T.UteblittOK = 0\n"; 
			// The two halves differ only in Status. UNION also removes duplicate rows, and the
			// ORDER BY applies to the combined result.
			strSQL+="UNION\n"; 
			strSQL+="SELECT  B.*\n"; 
			strSQL+="FROM Booking AS B LEFT JOIN MainActor AS M ON M.ActorID = B.Actor_ID \n"; 
			strSQL+=" LEFT JOIN TimeAvtale AS T ON T.ID = B.BookingID \n"; 
			strSQL+="WHERE B.Status = 3 AND M.ActorType = 1 \n"; 
			strSQL+="AND NOT B.BookingID IN (SELECT OldBooking_ID FROM BookingHistory  WHERE Type IN (3, 4))\n"; 
			strSQL+="AND T.UteblittOK = 0\n"; 
			strSQL+="ORDER BY  Bookingid, Actor_ID, Status, b.RespEmployee_ID, [Start]\n"; 

			int intRecords = 0;
			string strError = "";
			DataSet dsTemp = this.MSSQLDM.ExecuteSQLAdapter(strSQL, ref intRecords, ref strError);
			if(dsTemp.Tables.Contains("Table"))
			{

				trsOB = cnDB.BeginTransaction();
				try
				{
					strSQL="";
					SqlCommand sqlCommand = new SqlCommand(strSQL, cnDB, trsOB);
					sqlCommand.CommandTimeout = 0;
					sqlCommand.CommandType	= CommandType.Text;
			
					// Insert into Timeavtalehistory with the status set to zero
					foreach(DataRow drTemp in dsTemp.Tables["Table"].Rows)
					{
						strSQL  = "INSERT INTO [BookingHistory]( [OriginalBooking_ID], [NewBooking_ID], [OldBooking_ID],  [User_ID], [Date], [OnPatientsDemand], [Type])\n";
						strSQL += "VALUES( \n";
						// The same BookingID fills both OriginalBooking_ID and OldBooking_ID.
						// NewBooking_ID and User_ID are null, Date comes from Start, and
						// OnPatientsDemand is 0.
						strSQL += drTemp["BookingID"]?.ToString() + ", null, " + drTemp["BookingID"]?.ToString()
							+ ", null," + OPUS.General.Functions.GetSQLDate((DateTime)drTemp["Start"]) + ", 0, " + (Convert.ToInt32(drTemp["Status"])+1).ToString() + ") ";
						sqlCommand.CommandText  = strSQL;
						sqlCommand.ExecuteNonQuery();
					}
					trsOB.Commit();
				}
				catch(Exception e)
				{
					trsOB.Rollback();
					throw e;
				}
			}
		}
		#endregion

		#region CONVERT 6072

		/// <summary>
		/// Fills ICD10CODE in two passes. Rows with both Subkode and Kode2 get SUBKODE + KODE2, and
		/// rows with neither get KODE. Rows with only one of the two are left unchanged.
		/// </summary>
		[OpusDB("Convert6072_ICD10",6072,OpusAppVer.Opus51,72, OPUS.Main.OpusBuild.General)]
		public void Convert6072_ICD10()
		{
			SqlConnection cnDB = new SqlConnection(this.LoginInfo.ConnectionString);
			cnDB.Open();
			SqlTransaction trsOB = cnDB.BeginTransaction();
			// The command is created before the try block, bound to the transaction, and shared by
			// both updates.
			SqlCommand sqlCommand = new SqlCommand("", cnDB,trsOB);
			sqlCommand.CommandTimeout = 0;
			sqlCommand.CommandType	= CommandType.Text;
			try
			{
				string strSQL = "Update ICD10\n";
				strSQL += "SET ICD10CODE = SUBKODE + KODE2\n"; 
				strSQL += "WHERE not (Subkode is null or Kode2 is null)\n"; 
				sqlCommand.CommandText  = strSQL;
				sqlCommand.ExecuteNonQuery();

				strSQL = "Update ICD10\n";
				strSQL += "SET ICD10CODE = KODE\n"; 
				strSQL += "WHERE  (Subkode is null and Kode2 is null)\n"; 
				sqlCommand.CommandText  = strSQL;
				sqlCommand.ExecuteNonQuery();

				trsOB.Commit();
			}
			catch(Exception e)
			{
				trsOB.Rollback();
				throw e;
			}
		}
		#endregion

		#region CONVERT 6074

		/// <summary>
		/// Copies every MedPreDef text into Medicament, converted to varchar(50), so longer texts
		/// are truncated to 50 characters. Duplicate texts produce duplicate rows.
		/// </summary>
		[OpusDB("Convert6074_MedPreDefToMedicament",6074,OpusAppVer.Opus51,0, OPUS.Main.OpusBuild.General)]
		public void Convert6074_MedPreDefToMedicament()
		{
			SqlConnection cnDB = new SqlConnection(this.LoginInfo.ConnectionString);
			cnDB.Open();
			SqlTransaction trsOB = cnDB.BeginTransaction();
			try
			{
				string strSQL = "INSERT INTO [Medicament]([MedicamentName]) \n";
				strSQL += " SELECT CONVERT(varchar(50),[txtText]) FROM [MedPreDef]";
				SqlCommand sqlCommand =	 new SqlCommand(strSQL, cnDB,trsOB);
				sqlCommand.CommandTimeout = 0;
				sqlCommand.CommandType	= CommandType.Text;
				sqlCommand.ExecuteNonQuery();
				trsOB.Commit();
			}
			catch(Exception e)
			{
				trsOB.Rollback();
				throw e;
			}
		}

		#endregion

		#region CONVERT 6075

		/// <summary>
		/// Copies Helse into Health, then splits per-question values into HealthProp and appends
		/// some tagged notes. Health keeps Helse.ID as HealthID, so the helper calls can link back
		/// through ID. All statements share one command and one transaction.
		/// </summary>
		[OpusDB("Convert6075_HelseToHealth",6075,OpusAppVer.Opus51,0, OPUS.Main.OpusBuild.General)]
		public void Convert6075_HelseToHealth()
		{

			SqlConnection cnDB = new SqlConnection(this.LoginInfo.ConnectionString);
			cnDB.Open();
			SqlTransaction trsOB = cnDB.BeginTransaction();
			try
			{
				// insert into health the master record
				string strSQL = "";
				// IDENTITY_INSERT lets the insert supply HealthID explicitly. It is switched off
				// in the same batch because SQL Server allows it on for only one table per
				// session.
				strSQL += "SET IDENTITY_INSERT Health ON\n";
				strSQL += "INSERT INTO [Health]\n";
				strSQL += "([HealthID], [Patient_ID], [Employee_ID], [SignEmployee_ID], \n";
				strSQL += "[User_ID], [RegDate], [SignDate], [MedicalTreatment], [MTNotes], [StateOfHealth], [Cave], \n";
				strSQL += "[UseOfMedication], [Pregnant], [LastTreatment], [VisitCause], [Notes], [Locked], [Invalid], [InvalidationReason])\n";
				strSQL += "SELECT \n";
				strSQL += "[ID] as [HealthID],\n";
				strSQL += "[PID] as Patient_ID, \n";
				strSQL += "dbo.GetNewBID([BID]) as Employee_ID, \n";
				strSQL += "dbo.GetNewBID( [SBID]) as SignEmployee_ID ,\n";
				strSQL += "NULL as User_ID,\n";
				strSQL += "[Dato] as RegDate, \n";
				strSQL += "[SignDato] as SignDate,\n";
				strSQL += "H26 as [MedicalTreatment],\n";
				strSQL += "[Lege]  as  [MTNotes],\n";
				// Assuming each flag holds 0 or 1, the weighted sum picks the state. No flags
				// gives NULL, only H27 gives 1, only H28 gives 2, and H29 alone or H27 with H28
				// gives 3. Any other mix, for example H28 with H29 giving 5, falls to 2.
				strSQL += "CASE(([H27] * 1) + ([H28] * 2) + ([H29] * 3))\n";
				strSQL += "WHEN 0 THEN NULL \n";
				strSQL += "WHEN 1 THEN 1 \n";
				strSQL += "WHEN 2 THEN 2 \n";
				strSQL += "WHEN 3 THEN 3 \n";
				strSQL += "ELSE 2 \n";
				strSQL += "END  as  [StateOfHealth], \n";
				strSQL += "H30 as [Cave], \n";
				strSQL += "CAST([Medikamentbruk] as varchar(500)) as UseOfMedication,\n"; 
				strSQL += "CAST([GravideTermin] as varchar(10)) as [Pregnant],\n"; 
				strSQL += "CAST([SisteTannbeh] as varchar(10)) as [LastTreatment],\n"; 
				strSQL += "CAST([HvorforKommer] as varchar(200)) as [VisitCause],\n"; 
				strSQL += "CAST([AnnetBeskrivelse] as varchar(2000)) as [Notes],\n"; 
				strSQL += "1 as  [Locked],\n";
				strSQL += "[Slettet] as [Invalid],\n"; 
				strSQL += "null as [InvalidationReason]\n";
				// Helper inserts repeat this exact filter, so HealthProp rows are only made for
				// Helse rows that also produced a Health row.
				strSQL += "FROM [Helse] where PID in (Select ActorID from PatientActor) AND not dbo.GetNewBID([BID]) is NULL\n";
				strSQL += "SET IDENTITY_INSERT Health OFF\n";
				SqlCommand sqlCommand = new SqlCommand(strSQL, cnDB,trsOB);
				sqlCommand.CommandTimeout = 0;
				sqlCommand.CommandType	= CommandType.Text;
				sqlCommand.ExecuteNonQuery();
				// convert health properties
				ConvertHealthProp(1000, 0, sqlCommand);
				ConvertHealthProp(1010, 1, sqlCommand);
				ConvertHealthProp(1020, 2, sqlCommand);
				ConvertHealthProp(1030, 3, sqlCommand);
				ConvertHealthProp(1040, 4, sqlCommand);
				ConvertHealthProp(1050, 5, sqlCommand);

				// In the HygienistKP build, H6 is not stored under code 1060; it is stored under
				// code 1210 further down.
				if(this.MSSQLDM.CurrentBuild!=OpusBuild.HygienistKP)
				{
					ConvertHealthProp(1060, 6, sqlCommand);
				}
				
				ConvertHealthProp(1070, 7, sqlCommand);
				ConvertHealthProp(1080, 8, sqlCommand);
				ConvertHealthProp(1090, 9, sqlCommand);
				ConvertHealthProp(1100, 10, sqlCommand);
				ConvertHealthProp(1110, 11, sqlCommand);
				ConvertHealthProp(1120, 24, sqlCommand);
				ConvertHealthProp(1130, 33, sqlCommand);
				ConvertHealthProp(1140, 35, sqlCommand);
				ConvertHealthProp(1150, 36, sqlCommand);
				ConvertHealthProp(1160, 37, sqlCommand);
				ConvertHealthProp(1170, 39, sqlCommand);
				ConvertHealthProp(1180, 40, sqlCommand);
				ConvertHealthProp(1190, 41, sqlCommand);
				ConvertHealthProp(1200, 42, sqlCommand);
				
				// Other builds store H43 under code 1210.
				if(this.MSSQLDM.CurrentBuild==OpusBuild.HygienistKP)
				{
					ConvertHealthProp(1210, 6, sqlCommand);
				}
				else
				{
					ConvertHealthProp(1210, 43, sqlCommand);
				}
				
				ConvertHealthProp(1220, 12, sqlCommand);
				ConvertHealthProp(1230, 44, sqlCommand);
				ConvertHealthProp(1240, 45, sqlCommand);
				ConvertHealthProp(1250, 46, sqlCommand);
				ConvertHealthProp(1260, 47, sqlCommand);
				ConvertHealthProp(1270, 13, sqlCommand);
				ConvertHealthProp(1280, 14, sqlCommand);
				ConvertHealthProp(1290, 15, sqlCommand);
				ConvertHealthProp(1300, 16, sqlCommand);
				ConvertHealthProp(1320, 34, sqlCommand);
				ConvertHealthProp(1330, 38, sqlCommand);
				ConvertHealthProp(1340, 17, sqlCommand);
				ConvertHealthProp(1350, 18, sqlCommand);
				ConvertHealthProp(1360, 19, sqlCommand);
				ConvertHealthProp(1370, 20, sqlCommand);
				ConvertHealthProp(1380, 21, sqlCommand);
				ConvertHealthProp(1390, 22, sqlCommand);
				ConvertHealthProp(1400, 23, sqlCommand);
				ConvertHealthProp(1410, 31, sqlCommand);
				ConvertHealthProp(1420, 32, sqlCommand);
				ConvertHealthProp(1430, 25, sqlCommand);
				ConvertHealthProp(1530, 48, sqlCommand);

				// update the HealthField for the notes field which is notes with remarks
				ConvertUpdateHealthNotes(26, sqlCommand);
				ConvertUpdateHealthNotes(27, sqlCommand);
				ConvertUpdateHealthNotes(28, sqlCommand);
				ConvertUpdateHealthNotes(29, sqlCommand);
				
				// Finally set propnotebook to null if they are set to blank (required)
				sqlCommand.CommandText = "Update HealthProp set PropNB = Null WHERE PropNB = ''";
				sqlCommand.ExecuteNonQuery();

				trsOB.Commit();
			}
			catch(Exception e)
			{
				trsOB.Rollback();
				throw e;
			}
		}

		/// <summary>
		/// Inserts one HealthProp row per qualifying Helse row. Health_ID is Helse.ID,
		/// HealthField_ID is looked up by code (NULL if no field has it), PropCode is the code,
		/// PropValue is column H{index}, and PropNB is the text between &lt;index&gt; and
		/// &lt;/index&gt;.
		/// </summary>
		private static void ConvertHealthProp(int healthCode,int helseIndex,SqlCommand sqlCommand)
		{
			string strSQL = "INSERT INTO [HealthProp]\n";
			strSQL += "([Health_ID],  \n";
			strSQL += "[HealthField_ID], \n";
			strSQL += "[PropCode], \n";
			strSQL += "[PropValue], \n";
			strSQL += "[PropNB]) \n";
			strSQL += "SELECT  \n";
			strSQL += "ID, \n";
			strSQL += "(Select HealthFieldID from HealthField where CODE = "+healthCode.ToString()+"),"+healthCode.ToString()+",\n";
			strSQL += "H" + helseIndex.ToString()+",\n" ;
			// Worked example for index 3 and tagDescription "<3>abc</3>". The opening tag is at 1
			// and the closing tag at 7, so SUBSTRING takes 6 characters, "<3>abc", and REPLACE
			// removes "<3>" to leave "abc". A NULL tagDescription gives NULL.
			strSQL += "REPLACE(SUBSTRING(tagDescription,CHARINDEX('<"+helseIndex.ToString()+">', tagDescription),(CHARINDEX('</"+helseIndex.ToString()+">', tagDescription) - (CHARINDEX('<"+helseIndex.ToString()+">', tagDescription)))),'<" + helseIndex.ToString() + ">','')\n"; 
			strSQL += "from HELSE where PID in (Select ActorID from PatientActor) AND not dbo.GetNewBID([BID]) is NULL\n";
			sqlCommand.CommandText  = strSQL;
			sqlCommand.ExecuteNonQuery();
		}

		/// <summary>
		/// Appends CR LF and the &lt;index&gt; segment to Notes of the matching Health row. ISNULL
		/// keeps a null Notes from making the whole result null. It needs the Health rows inserted
		/// earlier in the same transaction.
		/// </summary>
		private static void ConvertUpdateHealthNotes(int helseIndex,SqlCommand sqlCommand)
		{
			string strSQL = "Update health \n";
			strSQL +="Set Notes  = ISNULL(Notes,'') + CHAR(13) +  CHAR(10) +  \n";
			strSQL +="REPLACE(SUBSTRING(tagDescription,CHARINDEX('<"+helseIndex.ToString()+">', tagDescription),(CHARINDEX('</"+helseIndex.ToString()+">', tagDescription) - (CHARINDEX('<"+helseIndex.ToString()+">', tagDescription)))),'<" + helseIndex.ToString() + ">','')\n"; 
			strSQL +="FROM HELSE INNER JOIN HEALTH ON HEALthID = ID\n"; 
			// Only rows that contain the opening tag are updated, so notes without the segment
			// stay unchanged.
			strSQL +="WHERE tagDescription like '%<" + helseIndex.ToString() + ">%'\n"; 
			sqlCommand.CommandText  = strSQL;
			sqlCommand.ExecuteNonQuery();
		}

		#endregion

		#region CONVERT 6080
		/// <summary>
		/// Copies SFNo from CompanyTableOld to each BusinessActor whose ActorID equals IDArkiv. The
		/// comma join with WHERE acts as an inner join, so unmatched actors keep their value.
		/// </summary>
		[OpusDB("Convert6080SFNo",6080,OpusAppVer.Opus51,0, OPUS.Main.OpusBuild.General)]
		public void Convert6080SFNo()
		{
			SqlConnection cnDB = new SqlConnection(this.LoginInfo.ConnectionString);
			cnDB.Open();
			SqlTransaction trsOB = cnDB.BeginTransaction();
			try
			{
				string strSQL = "Update BusinessActor set BusinessActor.SFNo = CompanyTableOld.SFNo \n";
				strSQL += "From BusinessActor, CompanyTableOld WHERE BusinessActor.ActorID = CompanyTableOld.IDArkiv"; 
				SqlCommand sqlCommand = new SqlCommand(strSQL, cnDB,trsOB);
				sqlCommand.CommandTimeout = 0;
				sqlCommand.CommandType	= CommandType.Text;
				sqlCommand.ExecuteNonQuery();
				trsOB.Commit();
			}
			catch(Exception e)
			{
				trsOB.Rollback();
				throw e;
			}
		}		
		#endregion
		
		#region General functions
		/// <summary>
		/// Returns the scheme row that applies to schemeDay, or null when none does. Rows come
		/// ordered by SchemeType descending, so with non-negative types, dated schemes are checked
		/// before type 0 rows. The first type 0 row reached is returned whatever its dates. Dated
		/// rows with no StartDate are ignored.
		/// </summary>
		private System.Data.DataRow GetScheme(int employeeLicenseID, DateTime schemeDay, ref DateTime schemeEnd)
		{
			int intRecords = 0;
			string strError = "";
 
			string strSQL = "SELECT * FROM Scheme WHERE Employee_ID = " + employeeLicenseID.ToString() + " ORDER BY SchemeType DESC, StartDate DESC, EndDate DESC";
			DataSet dsScheme = this.MSSQLDM.ExecuteSQLAdapter(strSQL, ref intRecords, ref strError);

			if(dsScheme.Tables.Contains("Table"))
			{
				foreach(DataRow drScheme in dsScheme.Tables["Table"].Rows)
				{
					// The value is unboxed as short, so SchemeType must be a smallint column.
					if((short)drScheme["SchemeType"] == 0)
					{
						return drScheme;
					}
					else
					{
						if(drScheme["StartDate"] != System.DBNull.Value)
						{
							if((DateTime)drScheme["StartDate"] <= schemeDay)
							{
								if(drScheme["EndDate"] == System.DBNull.Value)
								{
									return drScheme;
								}
								else
								{
									if((DateTime)drScheme["EndDate"] >= schemeDay)
									{
										return drScheme;
									}
									else
									{
										// Each dated row passed over sets schemeEnd to the day
										// before its start. Example: schemeDay 2010-03-10, a row
										// starting 2010-05-01 is skipped and sets 2010-04-30, then
										// an open-ended row starting 2010-01-01 is returned with
										// schemeEnd still 2010-04-30.
										schemeEnd = ((DateTime)drScheme["StartDate"]).AddDays(-1);
									}
								}
							}
							else
							{
								schemeEnd = ((DateTime)drScheme["StartDate"]).AddDays(-1);
							}
						}
					}
				}
			}
			// schemeEnd keeps whatever the last skipped row set, or its incoming value when no row
			// was skipped.
			return null;
		}

		private DataSet GetWorkingHours(DataRow drScheme)
		{
			int intRecords = 0;
			string strError = "";
 
			// Timer rows are ordered by Chair and then WeekIndex. The DataSet is returned without
			// checking that it contains a table.
			string strSQL = "SELECT * FROM Timer WHERE Scheme_ID = " + drScheme["SchemeID"]?.ToString() + " ORDER BY Chair, WeekIndex";

			return this.MSSQLDM.ExecuteSQLAdapter(strSQL, ref intRecords, ref strError);
		}

		#endregion
	}
}
