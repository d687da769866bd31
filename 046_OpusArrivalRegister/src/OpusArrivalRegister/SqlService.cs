/*
 * Wraps one SqlConnection to a booking database for an arrival register. IniSettings picks a
 * settings group by business and turns two of its values into polling and restart times in
 * milliseconds, and connect opens the connection from the global login info. The query methods
 * then look up a patient by birth date and personal number, find today's bookings within half a
 * day of the server clock, format appointment and arrival times, and stamp the arrival time on a
 * booking. connect must run before any query, because every command runs on m_sqlConnection, and
 * patName is shared state filled by the patient lookups. Newlogin drops and recreates a restricted
 * login and grants it column-level rights on the tables these queries read or update.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;

namespace OpusArrivalRegister
{
    public class SqlService
    { 
		
	//======================================================================================================	
	#region variables
        public string clinic = "";
        /// <summary>
        /// Cleared and then set by OnePatToDay only on a single match. Pat_ActorId sets it from the
        /// last row it reads but never clears it. Callers read it after those calls.
        /// </summary>
        public string patName = ""; 
        /// <summary>
        /// Both fields are filled by IniSettings only when the login info has a non-empty server
        /// and database name. Newlogin uses serverDb as the target database.
        /// </summary>
        public string serverurl = "";      // SQL Server instance.
        public string serverDb = "";       // Database instance.
        /// <summary>
        /// Milliseconds taken from item 1 of groupSettings; -1 when that text is not a number.
        /// </summary>
        public int interval;
        /// <summary>
        /// Milliseconds taken from item 2 of groupSettings, with the same -1 rule as interval.
        /// </summary>
        public int restart;

        /// <summary>
        /// Null until connect runs. Commands built before then fail inside their try blocks, and
        /// isconnected reports false.
        /// </summary>
        private SqlConnection m_sqlConnection;
		
		/// <summary>
		/// Loaded from group 6000 or 6001 by IniSettings. Only items 1 and 2 are read here.
		/// </summary>
		public GroupSetting groupSettings;

	#endregion
		
	#region procedures

        //===========================================================================================
        /// <summary>
        /// Get intervals and selected business on login Default:6000 
        /// Possible vals 6000 or 6001
        /// </summary>

        public void IniSettings(int busID)
        {
            // If LoginInfo is null or either name is empty, serverurl and serverDb keep their
            // previous values.
            OpusGlobal opGlob = OpusGlobal.Instance();
            LoginInfo login = opGlob.LoginInfo;
            if (login != null)
            {
                if ((login.ServerInstanceName != "") && (login.DataBase != ""))
                {
                    serverurl = opGlob.LoginInfo.ServerInstanceName;
                    serverDb = opGlob.LoginInfo.DataBase;
                }
            }
            OpusSetting set = new OpusSetting(false);
            // busID 0 selects group 6000; any other value, negative ones included, selects 6001.
            if (busID == 0)
            {
                this.groupSettings = set.GetSettingGroup(6000);
            }
            else
            {
                this.groupSettings = set.GetSettingGroup(6001);
            }
                // The group values are seconds, so "5" becomes 5000 and "abc" becomes -1.
                this.interval = convertStrToMilisecInt(groupSettings[1].ValueToString());
                this.restart = convertStrToMilisecInt(groupSettings[2].ValueToString());
        }
       
        //======================================
        /// <summary>
    /// Converts input string s (in seconds) to milliseconds as int. 
    /// Output = 0, -1 indicates error.
        /// </summary>
        private int convertStrToMilisecInt(string s)
        {
            // Parsing uses the current culture. With a dot as decimal separator, "1.5" gives 1500.
            // A failed parse gives -1, not -1000, and a null s also lands in the catch.
            float t = 0;
            try
            {
                t = float.Parse(s.Trim()) * 1000;
            }
            catch  
            {
                t = -1;
            }
            // The float-to-int cast truncates, so "0.0005" (0.5 ms) becomes 0.
            return (int)t;
        }


 
        // Opens the database connection.
        // The connectionstring is setup by opusGlobal by the database chosen by the user.

        public bool connect( string adminuser, string adminPwd)
        {
            // Failures are only written to the console, so callers learn of them only through this
            // return value.
            bool good = true;       // Error checking.

            OpusGlobal opGlob = OpusGlobal.Instance();
			// Connect to instance using OpusGlobals connection.
			m_sqlConnection = new SqlConnection(opGlob.LoginInfo.ConnectionString);
            try
            {
                // A new SqlConnection replaces any earlier one without closing it.
                m_sqlConnection.Open();
            }
            catch (Exception e)
            {
                   good = false;
               Console.WriteLine(e.ToString());
            }
            return good;
        }


        //==================================================    
        //Look for patient if ssn is bad. ret err value -1= sql error -2= no patient found.


    	public long OnePatToDay(string Fdat, int busID)
		{
            // Results: the ActorID when exactly one distinct patient matches, 0 when two or more
            // match (ret is never changed), -2 when none match, and -1 on a query error.
            int pats = 0;
            int id=0;
            string s = "";
			long ret=0;
            patName = "";


            string sqlQry = "";

            // A positive busID limits the bookings to that business. The window {fn NOW()} ± 0.5
            // spans half a day either side of the server time, because adding a number to a
            // datetime in SQL Server counts days. Only bookings with Status 1 qualify.
            if (busID>0)
            {
                        sqlQry = "SELECT DISTINCT MainActor.ActorID, MainActor.DisplayedName " +
                          "FROM MainActor INNER JOIN Booking ON MainActor.ActorID = Booking.Actor_ID " +
                          "WHERE MainActor.BirthDate =@fdat " +
                          "AND Booking.Start > ({fn NOW()} - 0.5) And Booking.Start < ({fn NOW() }+ 0.5) And Booking.Status =1 " +
                          "AND Booking.Business_ID =" + busID.ToString() + ";";
            }
            else
            {
                        sqlQry = "SELECT DISTINCT MainActor.ActorID, MainActor.DisplayedName " +
                          "FROM MainActor INNER JOIN Booking ON MainActor.ActorID = Booking.Actor_ID " +
                          "WHERE MainActor.BirthDate =@fdat " +
                          "AND Booking.Start > ({fn NOW()} - 0.5) And Booking.Start < ({fn NOW() }+ 0.5) And Booking.Status =1; ";
            }
      
			try
			{
				SqlDataReader data = null;
			    SqlCommand command = new SqlCommand(sqlQry, m_sqlConnection);
                // Fdat goes in as a parameter compared with BirthDate; null becomes an empty
                // string.
                command.Parameters.AddWithValue("@fdat", Fdat ?? "");
				data = command.ExecuteReader();
                while (data.Read())
                {

                    // Every row overwrites id and s, but they are used only when exactly one row
                    // came back.
                    id = data.GetSqlInt32(0).Value;
                    s = data.GetSqlString(1).ToString();
                    pats++;


                }
                data.Close();
                if (pats == 1)
                {
                    ret = id;
                    patName = s;
                }
                else if (pats == 0)
                    ret = -2;
	
 			}
			catch(Exception e)
			{
				Console.WriteLine(e.ToString());
                ret = -1;
			}
            return ret;
        }

        //==============================

        public int Pat_ActorId(string Fdat, string Pnr)
        {
            // Returns 0 when no row matches or the query fails. With several matching rows, the
            // last one wins for both the id and patName. Only rows with ActorType 1 are
            // considered.
            int id = 0;

            string sqlQuery = "SELECT MainActor.ActorID, MainActor.DisplayedName " +
                              "FROM MainActor WHERE ActorType=1" 
                            + " And BirthDate=@fdat"
                            + " And PersonalNo=@pnr"
                            + ";";
            try
            {
                SqlDataReader data = null;

                SqlCommand command = new SqlCommand(sqlQuery, m_sqlConnection);
                command.Parameters.AddWithValue("@fdat", Fdat ?? "");
                command.Parameters.AddWithValue("@pnr", Pnr ?? "");
                data = command.ExecuteReader();

                // extract data.
                while (data.Read())
                {

                    id = data.GetSqlInt32(0).Value;
                    patName = data.GetSqlString(1).ToString();

                }
				data.Close();
	
			}
            catch (Exception e)
            {

                Console.WriteLine(e.ToString());
            }
 	     return id;
		}
        
       //==========================
       public string ApointmentTime(long ActorId, string languageAnd, int busID)
        {
            // t has room for ten entries, but the query returns at most four, ordered by Start.
            string[] t = new string[10];
            string retTxt ="";
      		string tim = "";
      		int hours;
      		int pats=0;
      		int matches =0;
            string s = "";
                     
			if (busID >0)
			{
		            s = "SELECT Top 4 Booking.Start FROM Booking "
                    + "WHERE Booking.Start > ({fn NOW()} - 0.5) And Booking.Start < ({fn NOW() }+ 0.5) And Booking.Status =1 "
					+ "AND Booking.Actor_ID =" + ActorId.ToString() 
					+ " AND Booking.Business_ID =" + busID.ToString() +" ORDER BY Booking.Start;";
		    }
			else
			{
		        s = "SELECT Top 4 Booking.Start FROM Booking "
                    + "WHERE Booking.Start > ({fn NOW()} - 0.5) And Booking.Start < ({fn NOW() }+ 0.5) And Booking.Status =1 "
					+ "AND Booking.Actor_ID =" + ActorId.ToString() + " ORDER BY Booking.Start;";
			}
	
			try
			{
				SqlDataReader data = null;
			    SqlCommand command = new SqlCommand(s, m_sqlConnection);
				data = command.ExecuteReader();
                while (data.Read())
                {
                    // The PM test looks at the culture's default DateTime text. The hour itself
                    // comes from DateTime.Hour (0–23), and only the non-PM branch pads it to two
                    // digits.
                    if (data.GetDateTime(0).ToString().Contains("PM"))
						{
                           hours = int.Parse(data.GetDateTime(0).Hour.ToString());
						   if (hours<12)
							{
                              hours = hours +12; 
							}
						   tim =hours.ToString();
						}
					else
                        {
                            tim = data.GetDateTime(0).Hour.ToString();
                            if (tim.Length<2) tim = "0"+tim;
                        }
					// Each entry ends up as "HH:mm"; for example, 9 h 5 min becomes "09:05".
					t[matches] = tim;
       
					tim = data.GetDateTime(0).Minute.ToString();
					if (tim.Length<2) tim = "0"+tim;
                    t[matches] = t[matches] + ":" + tim; 

			        matches++;
                }
                data.Close();  
              }
            catch (Exception e)
            {

                Console.WriteLine(e.ToString());
            }
            
			        // Join example: entries "09:05", "10:30" and "14:00" with languageAnd "and"
			        // give "09:05 and 10:30 and 14:00". Rows read before an error are still joined
			        // and returned.
			        pats=0;
      				if (t[0] != null)

				        {      
                            retTxt = t[0];
                            if (matches > 1)
                            {
                                pats = 1;
                                while (pats < matches)
                                    {
                                        retTxt = retTxt + " " + languageAnd + " " + t[pats]; 
                                        pats++;
                                    }
                            }
				        }
			// Returns "" when no row was read, including when the query failed before the first
			// row.
			if (t[0] != null)
				{
					return retTxt;
				}
			return "";
        }
    

           //=====================================
        /// <summary>
    /// Gets the BookingIg for actornumer: 0 = err or no booking. 
        /// </summary>
        public long BookingId(long ActorId,int busID)
        {
            // Picks the earliest booking in the half-day window whose PatientHasArrived is null or
            // less than 35 minutes before now ("n" is minutes). ISNULL maps a missing arrival to
            // 0, so bookings without an arrival pass. Returns 0 when nothing matches or the query
            // fails.
            int id=0;
            string s = "";
                    
      		if (busID >0)
			{
		            s = "SELECT TOP 1 Booking.BookingId  FROM Booking "
               		 + "WHERE Booking.Start > ({fn NOW()} - 0.5) And Booking.Start < ({fn NOW() }+ 0.5) And Booking.Status =1 And ISNULL(Datediff(\"n\",Booking.PatientHasArrived,{fn NOW() }),0)< 35 "

					+ "AND Booking.Actor_ID =" + ActorId.ToString() 
					+ " AND Booking.Business_ID =" + busID.ToString() +" ORDER BY Booking.Start;";
					// 35 is define how long to be soft. 
		    }
			else
			{
		        s = "SELECT TOP 1 Booking.BookingId  FROM Booking "
                 + "WHERE Booking.Start > ({fn NOW()} - 0.5) And Booking.Start < ({fn NOW() }+ 0.5) And Booking.Status =1 And ISNULL(Datediff(\"n\",Booking.PatientHasArrived,{fn NOW() }),0)< 35 "

				 + "AND Booking.Actor_ID =" + ActorId.ToString() + " ORDER BY Booking.Start;";
			}
		
			try
			{
				SqlDataReader data = null;
			    SqlCommand command = new SqlCommand(s, m_sqlConnection);
				data = command.ExecuteReader();
                while (data.Read())
                {

                  	id = data.GetSqlInt32(0).Value;
				}
				data.Close();
	
			}
            catch (Exception e)
            {

                Console.WriteLine(e.ToString());
            }
 	     return id;
            
        }




        /// <summary>
        /// Returns "" when no actor has that id or the query fails. patName is not touched.
        /// </summary>
        public string GetPatientName(long ActorId)
        {
            string name = "";
            string s = "";
      		s = "SELECT TOP 1 MainActor.DisplayedName  FROM MainActor "
               		 + "WHERE  MainActor.ActorID =" + ActorId.ToString();
				  	
			try
			{
				SqlDataReader data = null;
			    SqlCommand command = new SqlCommand(s, m_sqlConnection);
				data = command.ExecuteReader();
                while (data.Read())
                {

                  	name = data.GetSqlString(0).ToString();
				}
				data.Close();
	
			}
            catch (Exception e)
            {
                  Console.WriteLine(e.ToString());
            }
  	     return name;
        }

        public int RegArrived(long Id, string languageArrived )
        {
            // The arrival time is written only while BookingObject.PatientHasArrived is NULL, so
            // calling again keeps the first arrival. Returns -1 once the update has succeeded.
            // Returns 0 when Id is below 1, the arrival is already set, no row exists, or the read
            // fails.
            bool emptyflag = false;
            int retFlag = 0;
            if (Id < 1) return 0;
            string s = "";
                      // Reads BookingObject, while BookingId and the time queries read Booking.
                      s = "SELECT PatientHasArrived FROM BookingObject WHERE  BookingID=" + Id.ToString() + ";";
			try
			{
				SqlDataReader data = null;
			    SqlCommand command = new SqlCommand(s, m_sqlConnection);
				data = command.ExecuteReader();
                while (data.Read())
                {

                  	// With several rows the last one decides.
                  	emptyflag = data.IsDBNull(0);
				}
				data.Close();
	
			}
            catch (Exception e)
            {

                Console.WriteLine(e.ToString());
            }

              if (emptyflag)
              {
                  try
                  {
                      // The arrival timestamp comes from the server clock, not the client's.
                      s = "UPDATE BookingObject SET BookingObject.PatientHasArrived ={fn Now()} WHERE BookingObject.BookingID =" + Id.ToString() + ";";
                      // Run directly, so execution errors reach the catch below.
                      new SqlCommand(s, m_sqlConnection).ExecuteNonQuery();
                      retFlag = -1; // return -1 for success.
                  }
                  catch (Exception e)
                  {

                      Console.WriteLine(e.ToString());
                  }

        }
              return retFlag;
        }

        /// <summary>
        /// Cuts five characters starting at index 11 from sql_clock's "yyyy-MM-dd HH:mm" text,
        /// which gives "HH:mm". If sql_clock returned "", Substring throws, the error is logged,
        /// and "" is returned.
        /// </summary>
        public string sql_clock_h_m()
        {
            string s = "";
            s = sql_clock();
          
            try
            {
                s = s.Substring(11, 5);
            }
            catch (Exception e)
            {

                Console.WriteLine(e.ToString());
            }
            return s;
        }

        /// <summary>
        /// Builds "yyyy-MM-dd HH:mm" from the server's NOW(), zero-padding month, day, minute and
        /// the non-PM hour. Returns "" when the query fails.
        /// </summary>
        public string sql_clock()
        {
            string sqlClock = "";
            string s = "";
	    int hours;

              s = "SELECT {fn NOW()} as cl;";
              try
              {
                  SqlDataReader data = null;
                  SqlCommand command = new SqlCommand(s, m_sqlConnection);
                  data = command.ExecuteReader();
                  while (data.Read())
                  {
    					sqlClock = data.GetDateTime(0).Year.ToString();
    					s = data.GetDateTime(0).Month.ToString();
    					if (s.Length<2) s = "0"+s;
                        sqlClock = sqlClock + "-"+s;
    					s = data.GetDateTime(0).Day.ToString();
    					if (s.Length<2) s = "0"+s;
                        sqlClock = sqlClock + "-"+s;
    					// Same AM/PM test as ApointmentTime: DateTime.Hour is already 0–23, and
    					// only the else branch pads to two digits.
    					if (data.GetDateTime(0).ToString().Contains("PM"))
    							{
                                      hours = int.Parse(data.GetDateTime(0).Hour.ToString());
    							   if (hours<12)
    								{
                                      hours = hours +12; 
    								}
    							   s =hours.ToString();
    							   sqlClock = sqlClock + " "+s; 
    							}
    						else
    							{
								   s = data.GetDateTime(0).Hour.ToString();
								   if (s.Length<2) s = "0"+s;
    								   sqlClock = sqlClock + " "+s;   
    							}
						s = data.GetDateTime(0).Minute.ToString();
						if (s.Length<2) s = "0"+s;
                        sqlClock = sqlClock +":"+s;

  
                  }
                  data.Close();
              }
            catch (Exception e)
            {

                Console.WriteLine(e.ToString());
            }

            return sqlClock;
        }

         public string ApointmentREGTime(long ActorId, string languageAnd, int busID)
        {
            // Lists registered arrival times in the same "HH:mm and HH:mm" form. Bookings with
            // no arrival are skipped; an error returns "" even if earlier rows were read.
            // There is no ORDER BY, so the server decides which 4 rows are returned and in what
            // order.
            string[] t = new string[10];
			string retTxt ="";
      		string tim = "";
      		int hours;
      		int pats=0;
      		int matches =0;
            string s = "";
                     
			if (busID >0)
			{
		            // Unlike ApointmentTime, this query filters out bookings whose
		            // PatientHasArrived is null.
		            s = "SELECT Top 4 Booking.PatientHasArrived FROM Booking "
                    + "WHERE Booking.Start > ({fn NOW()} - 0.5) And Booking.Start < ({fn NOW() }+ 0.5) And Booking.Status =1 And Booking.PatientHasArrived IS NOT NULL "
					+ "AND Booking.Actor_ID =" + ActorId.ToString() 
					+ "AND Booking.Business_ID =" + busID.ToString() +";";
		    }
			else
			{
		        s = "SELECT Top 4 Booking.PatientHasArrived FROM Booking "
                    + "WHERE Booking.Start > ({fn NOW()} - 0.5) And Booking.Start < ({fn NOW() }+ 0.5) And Booking.Status =1 And Booking.PatientHasArrived IS NOT NULL "
					+ "AND Booking.Actor_ID =" + ActorId.ToString() + ";";
			}
	
			SqlDataReader data = null;
			try
			{
			    SqlCommand command = new SqlCommand(s, m_sqlConnection);
				data = command.ExecuteReader();
                while (data.Read())
                {
  
                   if (data.GetDateTime(0).ToString().Contains("PM"))
						{
                           hours = int.Parse(data.GetDateTime(0).Hour.ToString());
						   if (hours<12)
							{
                              hours = hours +12; 
							}
						   tim =hours.ToString();
						}
					else
                        {
                            tim = data.GetDateTime(0).Hour.ToString();
                            if (tim.Length<2) tim = "0"+tim;
                        }
					// pats counts rows read and indexes t; matches is reused below as the join
					// index.
					t[pats] = tim;  

       
					tim = data.GetDateTime(0).Minute.ToString();
					if (tim.Length<2) tim = "0"+tim;
                    t[pats] = t[pats] + ":" + tim; 
				   pats++;
                }
                data.Close();
                 
                    //Set returntext as first one
				        retTxt = t[0];
						// if other are enabled add them with "and" also.
						if (pats>1)
						{
						    // Entries are joined from index 1 with languageAnd between them, and
						    // null entries are skipped.
						    matches=1;
								while (matches < pats)
								 {
							        if (t[matches]!= null) 
												retTxt = retTxt + " "+ languageAnd+" " + t[matches]; 
							        matches++;
								 }
						}
					
               }
            catch (Exception e)
            {
                // The reader is closed on error. retTxt is never set in that case, so t[0] alone
                // decides the result below.
                if (data != null) data.Close();
                Console.WriteLine(e.ToString());
            }
			if (t[0] != null)
				{
				return retTxt;
				}
			    return "";
        }
        
        /******************************************************/
      	
 
       public void Newlogin()
       {
         //Drop and remake the arrival login 
          
            string s = null;
            string v = null; 
            string pw = "";
            // The login, the schema and the database user all use this one name.
            string us = "OpusAnkomst";
            int foo = 0;
            float ver = 0;
            // Doubling ] keeps the database name inside the [..] brackets of the USE statements.
            string dbName = (serverDb ?? "").Replace("]", "]]");

            // Builds the password with obscure.
            pw = obscure();

            // Drops any existing login with this name, then any schema and user of the same name
            // in the target database. Each step goes through sqlNonQuery, which logs the error and
            // continues unless it reports the user as logged in. The USE statements switch the
            // shared connection, so later queries run in serverDb.
            s = "USE [master];";
            sqlNonQuery(s);
            s = "IF  EXISTS (SELECT * FROM sys.server_principals WHERE name = N'" + us + "') DROP LOGIN [" + us + "]";
            sqlNonQuery(s);
            s = "USE [" + dbName + "]";
            sqlNonQuery(s);
            s = "IF  EXISTS (SELECT * FROM sys.schemas WHERE name = N'" + us + "') DROP SCHEMA [" + us + "]";
            sqlNonQuery(s);
            s = "USE [" + dbName + "]";
            sqlNonQuery(s);
            s = "IF  EXISTS (SELECT * FROM sys.database_principals WHERE name = N'" + us + "')DROP USER [" + us + "]";
            sqlNonQuery(s);


      
             // The ProductVersion text is cut to its first four characters and parsed. If parsing
             // fails, the catch swaps the first dot for a comma, for cultures that use a comma as
             // decimal separator.
             s="SELECT CONVERT(varchar(100), SERVERPROPERTY('ProductVersion'));";
             try
              {
               SqlDataReader data = null;
               SqlCommand command = new SqlCommand(s, m_sqlConnection);
               data = command.ExecuteReader();
                   while (data.Read())
                   {
                      v = data.GetSqlString(0).ToString();
                   }
                   data.Close();
               }
         
             catch (Exception e)
               {
                   Console.WriteLine(e.ToString());
               }

             v = v.Substring(0, 4);
             try
             {
                 ver = float.Parse(v.Trim());
             }
             catch
             {
                 foo = v.IndexOf(".");
                 if (foo > 0) v = v.Substring(0, foo) + "," + v.Substring(foo+1);
                 ver = float.Parse(v.Trim());
             }
             s = "USE [master];";
             sqlNonQuery(s);
             // A parsed version above 9 uses CREATE LOGIN and CREATE USER; otherwise sp_addlogin
             // and sp_adduser are used.
             if (ver > 9)
             {
                 s = "CREATE LOGIN [" + us + "] WITH PASSWORD=N'" + pw + "', DEFAULT_DATABASE=[" + dbName + "],CHECK_EXPIRATION=OFF, CHECK_POLICY=OFF;";
             }
             else
             {
                 // Single quotes in the database name are doubled so the name stays inside the
                 // quoted string argument.
                 s = "EXEC sp_addlogin '" + us+ "','" + pw + "','" + (serverDb ?? "").Replace("'", "''") + "';";
             }
             
             sqlNonQuery(s);
             s = "USE [" + dbName + "]";
             sqlNonQuery(s);

             if (ver > 9)
             {
                 s = "CREATE USER [" + us + "] FOR LOGIN [" + us + "]";
             }
             else
             {
                 s = "EXEC sp_adduser '" + us + "', '" + us + "';";
             }

             sqlNonQuery(s);
             s = "USE [" + dbName + "]";
             sqlNonQuery(s);


             // Grants column-level SELECT on the columns the queries here read. UPDATE is granted
             // only on BookingObject.PatientHasArrived and BaseBookingObject.Description.
             s = "GRANT CONNECT TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[MainActor]([ActorID])TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[MainActor]([DisplayedName])TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[MainActor]([BirthDate])TO [" + us + "]";
             sqlNonQuery(s);
            
             s = "GRANT SELECT ON [dbo].[MainActor]([PersonalNo])TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[MainActor]([ActorType])TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[Booking]([BookingId]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[Booking]([Actor_ID]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[Booking]([Start]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[Booking]([Status]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[Booking]([Business_ID]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[Booking]([PatientHasArrived]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[BookingObject]([BookingId]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[BookingObject]([PatientHasArrived]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[BaseBookingObject] ([BaseBookingId]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[BaseBookingObject] ([Description]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT UPDATE ON [dbo].[BookingObject]([PatientHasArrived]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT UPDATE ON [dbo].[BaseBookingObject]([Description]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[Business]([ActorID]) TO [" + us + "]";
             sqlNonQuery(s);
             s = "GRANT SELECT ON [dbo].[Business]([DisplayedName]) TO [" + us + "]";
             sqlNonQuery(s);
    
           
       }
      
        //========================
        
        private void sqlNonQuery(string sql)
        {
            // Errors are written to the console, and the calling sequence keeps going. A message
            // containing "currently logged in" shows an error box and calls Application.Exit,
            // which returns, so the rest of the caller's statements still run before the
            // application closes.
            SqlCommand command = new SqlCommand(sql, m_sqlConnection);
            try
            {
                command.ExecuteNonQuery();
            }
            catch (Exception e)
            {
                if (e.ToString().Contains("currently logged in"))
                {
                    MessageBox.Show("Could not drop login 'OpusAnkomst' as the user is currently logged in." +
                                    "\r\nYou are probably trying to log in to a bachuped db that was made while the user was loged in."
                                    + "\r\n You have to fix that first by a database tool. " +
                                    "\r\nWill now Exit","Ankomstreg", MessageBoxButtons.OK, MessageBoxIcon.Error);
                     Application.Exit();
                }
                Console.WriteLine(e.ToString()); 
            }
 
        }

        //=============================
        // Check if we are connected. for testing.
        public bool isconnected()
         { 
            // Compares the text of the State enum. A null connection throws, is caught, and gives
            // false.
            bool connect = false;
            try 
            {
               if (m_sqlConnection.State.ToString().Contains("Open")) connect = true;
            }
           catch (Exception e)
            {
                Console.WriteLine(e.ToString());
            }
        
            return connect;
         }

        //*****************************************
         private string obscure()
         {
             //used for login instance user pw
             string c = "<LOGIN_PASSWORD_CHARS>";
             // Six rounds append character i of c followed by i*2, so the digits after the
             // characters run 0, 2, 4, 6, 8, 10. c needs at least six characters or Substring
             // throws.
             string pw = "";
             int i = 0;
             for (i = 0; i < 6; i++)
             {
                 pw = pw + c.Substring(i, 1) + (i * 2).ToString();
             }
             return pw;
         }
         //*****************************
  
	#endregion
	
	//======================================================================================================	

    }//class
  
    public class Support
    {

        public Support(SqlService r)
        {

        }



    }//class
}
