/*
 * Builds SQL Server CREATE VIEW scripts for reporting and patient views. Each method creates a
 * View with a name, an application version and a build number, puts the view's T-SQL text in its
 * CommandLine and returns it; nothing here runs the SQL. Most methods build the text in the shared
 * _commandLine field, so each clears it first and copies the finished string into the View before
 * returning. CustomerHistoryWithPeriods and PatientNormalized build their string directly instead.
 * The BPatient and Patient views are each defined by successive methods whose start and end
 * version/build pairs chain on, and the Patient scripts select from bPatient, so bPatient must
 * exist before any Patient script runs.
 */
#region Using directives

using System;
using OPUS.Main;

#endregion

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {
        #region Internal Views

        /// <summary>
        /// Produces one row per booking for pivot reporting. Each row holds the booking's times and
        /// calendar breakdowns, its employee, category, resource, patient and registering user, a
        /// readable status, and the patient's journal total for that day.
        /// </summary>
        [OpusDB("PivotBooking", 506, OpusAppVer.Opus71, 2974, OPUS.Main.OpusBuild.General)]
        public View ViewPivotBooking()
        {
            // The View carries the same name, version and build as the attribute above; keep the
            // two in step when either changes.
            View view = new View("PivotBooking", OpusAppVer.Opus71, 2974, "");
            // Cleared because _commandLine is a field shared with the other view builders in this
            // class; without the reset this view's text would be appended to whatever the previous
            // builder left there.
            _commandLine = "";
            _commandLine = _commandLine + "CREATE VIEW [dbo].[PivotBooking] " + Environment.NewLine;
            // WITH ENCRYPTION must sit between the view name and AS, so it is inserted here only
            // when SkipEncryption is false; when it is true the stored definition stays readable.
            if (!OpusView.SkipEncryption)
            {
                _commandLine = _commandLine + "WITH ENCRYPTION ";
            }
            _commandLine = _commandLine + "AS " + Environment.NewLine;
            // The constant 1 in NoOfVisits lets a pivot sum the column to count bookings: three
            // bookings in a month sum to 3.
            _commandLine = _commandLine + " SELECT 1 AS NoOfVisits, dbo.Booking.Duration AS BookingDuration, tbl1.Amount AS BookingAmountInDentalRecord, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Employee.DisplayedName AS EmployeeFullName, dbo.Employee.EmployeeNo AS EmployeeNo, dbo.BookingCategory.BookingCategoryName, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Booking.Start AS BookingStart, " + Environment.NewLine;
            // [End] is bracketed because END is a reserved word in T-SQL; without the brackets the
            // CREATE VIEW fails to parse.
            _commandLine = _commandLine + "                      dbo.Booking.[End] AS BookingEnd, " + Environment.NewLine;
            _commandLine = _commandLine + "                      YEAR(dbo.Booking.Start) AS BookingDateYear," + Environment.NewLine;
            // Year, quarter, month and ISO week are split out so a pivot can group by them without
            // date arithmetic; a booking in May yields quarter 2 and month 5.
            _commandLine = _commandLine + "                      DATEPART(qq, dbo.Booking.Start) AS BookingDateQuartal," + Environment.NewLine;
            _commandLine = _commandLine + "                      MONTH(dbo.Booking.Start) AS BookingDateMonth," + Environment.NewLine;
            // DATENAME returns month and weekday names in the session language, so the same
            // booking can show different names on servers with different language settings.
            _commandLine = _commandLine + "                      DATENAME(MONTH,dbo.Booking.Start) AS BookingMonthName," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATEPART(ISO_WEEK, dbo.Booking.Start) AS BookingWeek," + Environment.NewLine;
            // DATEPART(dw) depends on the server's DATEFIRST setting, so the day number for a
            // given weekday can differ between configurations, unlike ISO_WEEK above.
            _commandLine = _commandLine + "                      DATEPART(dw, dbo.Booking.Start) AS BookingDateDayOfWeek, " + Environment.NewLine;
            _commandLine = _commandLine + "                      DATENAME(WEEKDAY,dbo.Booking.Start) AS BookingDayName," + Environment.NewLine;
            // Casting to DATE drops the time part so registrations group by calendar day.
            _commandLine = _commandLine + "                      cast(dbo.Booking.RegDate as DATE) AS BookingRegDate," + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Booking.PatientHasArrived AS ArrivedDate, " + Environment.NewLine;
            // Minutes from arrival to start are positive for early arrivals: arriving at 09:50 for
            // a 10:00 start gives 10, arriving at 10:05 gives -5, and a NULL arrival time gives
            // NULL.
            _commandLine = _commandLine + "                      DATEDIFF(mi, dbo.Booking.PatientHasArrived, dbo.Booking.Start) AS ArrivedMinutesBeforeStart, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Booking.SMSReminder, dbo.Resource.ResourceName AS BookingResourceName, dbo.Patient.DisplayedName AS PatientFullName, " + Environment.NewLine;
            _commandLine = _commandLine + "                      Patient.Active AS PatientActive, CAST(Patient.RegDate AS DATE) AS PatientRegDate, CAST(RegDeceased AS DATE) AS PatientRegDeceasedDate, " + Environment.NewLine;
            // No Environment.NewLine is appended here, so the next fragment continues on the same
            // SQL line; the trailing space keeps the tokens apart.
            _commandLine = _commandLine + "                      HealthGroup AS PatientHealthGroup, ";
            _commandLine = _commandLine + "                      CAST(Patient.RegQuitted AS DATE) AS PatientRegQuittedDate, CAST(Patient.RegMoved AS DATE) AS PatientRegMovedDate, " + Environment.NewLine;
            // [User] is bracketed for the same reason as [End]: USER is a reserved word.
            _commandLine = _commandLine + "                      dbo.Patient.City AS PatientCity, dbo.Patient.PostalCode AS PatientPostalCode, dbo.[User].FullName AS UserFullName, dbo.[User].Username, dbo.Patient.AddressProtection AS AddressProtection, " + Environment.NewLine;
            // Status codes 1 to 8 are mapped to English labels, and any other value, including
            // NULL, falls to 'Unknown'. A booking with Status 3 shows as 'Cancelled'.
            _commandLine = _commandLine + "                       CASE Booking.Status" + Environment.NewLine;
            _commandLine = _commandLine + "                         WHEN 1 THEN 'Active'" + Environment.NewLine;
            _commandLine = _commandLine + "                         WHEN 2 THEN 'Absentee'" + Environment.NewLine;
            _commandLine = _commandLine + "                         WHEN 3 THEN 'Cancelled'" + Environment.NewLine;
            _commandLine = _commandLine + "                         WHEN 4 THEN 'Moved by Patient'" + Environment.NewLine;
            _commandLine = _commandLine + "                         WHEN 5 THEN 'Moved by Clinic'" + Environment.NewLine;
            _commandLine = _commandLine + "                         WHEN 6 THEN 'Moved by QuickCallSystem'" + Environment.NewLine;
            _commandLine = _commandLine + "                         WHEN 7 THEN 'Deleted by schedular'" + Environment.NewLine;
            _commandLine = _commandLine + "                         WHEN 8 THEN 'Active with history'" + Environment.NewLine;
            _commandLine = _commandLine + "                         ELSE 'Unknown'" + Environment.NewLine;
            _commandLine = _commandLine + "                       END                                                            AS BookingStatus" + Environment.NewLine;
            // Category, patient and user are LEFT joins, so bookings without them still appear
            // with NULL columns. Employee and Resource are INNER joins on Booking columns, so a
            // booking whose responsible employee or resource has no matching row is left out of
            // the view.
            _commandLine = _commandLine + "FROM         dbo.Booking LEFT OUTER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.BookingCategory ON dbo.BookingCategory.BookingCategoryGUID = dbo.Booking.BookingCategory_GUID LEFT OUTER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Patient ON dbo.Booking.Actor_ID = dbo.Patient.ActorID INNER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Employee ON dbo.Booking.RespEmployee_ID = dbo.Employee.ActorID INNER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Resource ON dbo.Booking.Resource_ID = dbo.Resource.ResourceID LEFT JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.[User] ON dbo.Booking.RegByUser_ID  = dbo.[User].UserID LEFT OUTER JOIN" + Environment.NewLine;
            // Derived table tbl1 sums Hon per patient (PID) per calendar day from Journal. Rows
            // with a NULL Hon, a Status other than 'U' or a Kode outside the WHERE conditions are
            // not counted.
            _commandLine = _commandLine + "                          (SELECT     PID, SUM(Hon) AS Amount, CONVERT(Date, Dato) AS DRDay" + Environment.NewLine;
            _commandLine = _commandLine + "                            FROM          dbo.Journal" + Environment.NewLine;
            _commandLine = _commandLine + "                            WHERE      (Kode > 0) AND (NOT (Hon IS NULL)) AND (Status = 'U') AND (Kode NOT IN (32000, 32001, 32002, 32003, 32004, 32005)) AND (Kode > 2449)" + Environment.NewLine;
            // Joined on patient and on the booking's start date, so every booking of a patient on
            // a given day carries that day's whole total. Two bookings on a day with Hon rows of
            // 400 and 600 each show 1000, and a day with no qualifying rows gives NULL.
            _commandLine = _commandLine + "                            GROUP BY CONVERT(date, Dato), PID) AS tbl1 ON dbo.Booking.Actor_ID = tbl1.PID AND tbl1.DRDay = CONVERT(date, dbo.Booking.Start)" + Environment.NewLine;
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Produces one row per PatientActor with personal, contact, address, risk and
        /// customer-number columns from the actor tables, plus a constant Count column of 1 for
        /// pivot sums.
        /// </summary>
        [OpusDB("PivotPatient", 508, OpusAppVer.Opus71, 2974, OPUS.Main.OpusBuild.General)]
        public View ViewPivotPatient()
        {
            View view = new View("PivotPatient", OpusAppVer.Opus71, 2974, "");
            _commandLine = "";
            _commandLine = _commandLine + "CREATE VIEW [dbo].[PivotPatient] " + Environment.NewLine;
            // Same encryption switch as in ViewPivotBooking; the clause has to stay between the
            // view name and AS.
            if (!OpusView.SkipEncryption)
            {
                _commandLine = _commandLine + "WITH ENCRYPTION ";
            }
            _commandLine = _commandLine + "AS " + Environment.NewLine;
			// CurrentAge counts year boundaries crossed, not completed years. Someone born on the
			// last day of a year is reported as 1 on the next day, and anyone whose birthday is
			// still ahead this year is shown a year older than they are.
			_commandLine = _commandLine + "SELECT 1 AS Count, MainActor.FirstName, MainActor.LastName, MainActor.BirthDate, MainActor.PersonalNo, MainActor.DisplayedPersonalNo, DATEDIFF(yyyy, MainActor.BirthDate, GETDATE()) AS CurrentAge, " + Environment.NewLine;
			_commandLine = _commandLine + "MainActor.Title, MainActor.Profession, MainActor.Home, MainActor.[Work], MainActor.Mobile, MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, " + Environment.NewLine;
			_commandLine = _commandLine + "MainActor.Country, MainActor.Email, MainActor.OrgNo, MainActor.Sex, MainActor.AccountNumber,PatientActor.EUCertificateNo, PatientActor.PassportNo,MainActor.Notes, SePatientActor.LastSubscriptionRisk, " + Environment.NewLine;
			_commandLine = _commandLine + "SePatientActor.HealthGroup, PatientActor.ExaminationDate, PatientActor.LastCariesRisk, PatientActor.LastParodontitisRisk, PatientActor.LastTechnicalRisk, PatientActor.LastGeneralRisk, CustomerActor.CustomerNo, MainActor.AddressProtection " + Environment.NewLine;
			// The joins are nested: MainActor, Address and CustomerActor are joined first, and the
			// final ON clause attaches that group to PatientActor, so every PatientActor row is
			// kept even without a MainActor row.
			_commandLine = _commandLine + "       FROM   PatientActor LEFT OUTER JOIN " + Environment.NewLine;
			_commandLine = _commandLine + "       SePatientActor ON PatientActor.ActorID = SePatientActor.ActorID LEFT OUTER JOIN " + Environment.NewLine;
			_commandLine = _commandLine + "       MainActor LEFT OUTER JOIN " + Environment.NewLine;
			// A patient with several Address rows appears once per address, which also raises that
			// patient's share of any Count sum.
			_commandLine = _commandLine + "       Address ON MainActor.ActorID = Address.Actor_ID LEFT OUTER JOIN " + Environment.NewLine;
			_commandLine = _commandLine + "       CustomerActor ON MainActor.ActorID = CustomerActor.ActorID ON PatientActor.ActorID = MainActor.ActorID " + Environment.NewLine;
			view.CommandLine = _commandLine;
			return view;
		}

        /// <summary>
        /// Lists distinct recipient IDs for external messaging. For each actor of ActorType -10 or
        /// -11 the ID is its EmailExtranet value, or its OrgNo as text when EmailExtranet is NULL.
        /// </summary>
        [OpusDB("ExternalMessageRecipientView", 340, OpusAppVer.Opus71, 2342, OpusBuild.Norway)]
        public View ViewExternalMessageRecipientView()
        {
            View view = new View("ExternalMessageRecipientView", OpusAppVer.Opus71, 2342, "Selects all HER-ID (and equivalent) from DB as Recipient ID. Will exclude any IDs from KithRecipients");
            _commandLine = "";
            _commandLine = _commandLine + "CREATE VIEW [dbo].[ExternalMessageRecipientView] " + Environment.NewLine;
            if (!OpusView.SkipEncryption)
            {
                _commandLine = _commandLine + "WITH ENCRYPTION ";
            }
            _commandLine = _commandLine + "AS " + Environment.NewLine;
            // These fragments are joined without line breaks, so the trailing spaces are what keep
            // keywords such as FROM and ORDER BY from fusing with the previous token.
            _commandLine = _commandLine + "SELECT DISTINCT TOP (100) PERCENT value AS RecipientID                                                                                                                  ";
            _commandLine = _commandLine + "FROM         (SELECT DISTINCT value                                                                                                                                     ";
            // An actor with both values yields only its EmailExtranet. OrgNo is converted to
            // VarChar(300) so both CASE branches share a string type: EmailExtranet NULL with
            // OrgNo 123 yields '123'.
            _commandLine = _commandLine + "                       FROM          (SELECT  ActorType, (CASE WHEN dbo.MainActor.[EmailExtranet] IS NOT NULL THEN dbo.MainActor.[EmailExtranet] ELSE CONVERT(VarChar(300),     ";
            _commandLine = _commandLine + "                                                                      dbo.MainActor.[OrgNo]) END) AS value, EmailExtranet, OrgNo                                        ";
            _commandLine = _commandLine + "                                               FROM          dbo.MainActor) AS t1                                                                                       ";
            _commandLine = _commandLine + "                       WHERE      ((EmailExtranet IS NOT NULL) OR                                                                                                        ";
            // Actors with neither value are dropped, so RecipientID is never NULL, and actors
            // sharing a value collapse into one row through DISTINCT.
            _commandLine = _commandLine + "                                              ( OrgNo IS NOT NULL )) and (ActorType in (-10,-11))) AS t2                                                                ";
            // TOP (100) PERCENT is what lets SQL Server accept an ORDER BY inside a view
            // definition; it does not make queries against the view return rows in that order.
            _commandLine = _commandLine + "ORDER BY RecipientID                                                                                                                                                    ";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Turns customer history into health-group periods. The ExtHistory CTE numbers each
        /// customer's CustomerHistory rows newest first by CustomerHistoryID. The first SELECT
        /// gives each patient with history an open period (ToDate NULL) using the Patient table's
        /// HealthGroup, starting at the newest row's RegDate, or at 1900-01-01 when that is NULL.
        /// The second SELECT pairs each row with the next older one to close earlier periods. UNION
        /// removes duplicates, and output columns take the first SELECT's names, so Customer_ID
        /// appears as ActorID.
        /// </summary>
        [OpusDB("CustomerHistoryWithPeriods", 550, OpusAppVer.Opus71, 2632, OpusBuild.Norway)]
        public View CustomerHistoryWithPeriods()
        {
            View view = new View("CustomerHistoryWithPeriods", OpusAppVer.Opus71, 2632, "Help view used by Dental care statistics window for Norway.");
            // Example: history IDs 10, 20 and 30 for one customer get RowNumbers 3, 2 and 1. The
            // second SELECT then yields 30 running from the RegDate of 20 to its own, and 20 from
            // the RegDate of 10 to its own. Row 10 gets FromDate NULL because no older row exists.
            // The first SELECT adds an open period from the RegDate of 30. Patients with no
            // history rows get no open period, since MAX then gives NULL.
            view.CommandLine = "CREATE VIEW [dbo].[CustomerHistoryWithPeriods] AS \n" +
"WITH ExtHistory AS \n" +
"( \n" +
"SELECT \n" +
	"\tROW_NUMBER() OVER (PARTITION BY Customer_ID ORDER BY CustomerHistoryID DESC) AS RowNumber, * \n" +
"FROM CustomerHistory \n" +
") \n" +
"SELECT \n" +
	"\tActorID, \n" +
	"\tHealthGroup, \n" +
	"\t(SELECT ISNULL(CustomerHistory.RegDate, CONVERT(DATETIME, '1900-01-01')) FROM CustomerHistory WHERE CustomerHistoryID = \n" +
		"\t\t(SELECT MAX(CustomerHistoryID) FROM CustomerHistory WHERE Customer_ID = ActorID)) AS FromDate, \n" +
"NULL AS ToDate \n" +
"FROM Patient \n" +
"WHERE (SELECT MAX(CustomerHistoryID) FROM CustomerHistory WHERE Customer_ID = ActorID) > 0 \n" +
"UNION \n" +
"SELECT \n" +
	"\tm1.Customer_ID, \n" +
	"\tm1.HealthGroup, \n" +
	"\tm2.RegDate AS FromDate, \n" +
	"\tm1.RegDate AS ToDate \n" +
"FROM ExtHistory m1 LEFT JOIN ExtHistory m2 ON m1.Customer_ID = m2.Customer_ID AND m1.RowNumber+1 = m2.RowNumber \n";
            return view;
        }
        
        /// <summary>
        /// Flattens Norwegian insurance rates with their price list and insurance. There is one row
        /// per InsuranceRatesNo row whose price list and insurance both exist, since both joins are
        /// INNER.
        /// </summary>
        [OpusDB("NoInsuranceRates", 600, OpusAppVer.Opus71, 2767, OpusBuild.Norway)]
        public View NoInsuranceRates()
        {
            View view = new View("NoInsuranceRates", OpusAppVer.Opus71, 2767, "Help view used for InsuranceRates Norway.");
            _commandLine = "";
            // No SkipEncryption branch is built here, so this definition is created without WITH
            // ENCRYPTION whatever the setting.
            _commandLine = _commandLine + "CREATE VIEW [dbo].[NoInsuranceRates] " + Environment.NewLine;
            _commandLine = _commandLine + "AS " + Environment.NewLine;
            _commandLine = _commandLine + "SELECT dbo.PriceList.PriceListGUID, dbo.PriceList.InsuranceSystem, dbo.PriceList.StartDate, dbo.PriceList.Name, dbo.Insurance.InsuranceGUID, dbo.Insurance.InsuranceCode, dbo.Insurance.InsuranceName, ";
            _commandLine = _commandLine + "dbo.InsuranceRatesNo.InsuranceRatesNoGUID, dbo.InsuranceRatesNo.FraDato, dbo.InsuranceRatesNo.TilDato, dbo.InsuranceRatesNo.SortIndex, ";
            _commandLine = _commandLine + "dbo.InsuranceRatesNo.Amount, dbo.InsuranceRatesNo.Rate, dbo.InsuranceRatesNo.maksRepetisjoner, dbo.InsuranceRatesNo.repetisjonsprosent, ";
            _commandLine = _commandLine + "dbo.InsuranceRatesNo.ugyldigKombinasjon, dbo.InsuranceRatesNo.repetisjoner_pa, dbo.InsuranceRatesNo.RateLow, dbo.InsuranceRatesNo.RateHigh, ";
            _commandLine = _commandLine + "dbo.InsuranceRatesNo.RateHour, dbo.InsuranceRatesNo.Rate2, dbo.InsuranceRatesNo.RateLow2, dbo.InsuranceRatesNo.RateHigh2, dbo.InsuranceRatesNo.RateHour2, ";
            // The fragments carry no line breaks; each ends with a space so the next column list
            // or JOIN keyword stays separate.
            _commandLine = _commandLine + "dbo.InsuranceRatesNo.InsuranceType FROM dbo.PriceList INNER JOIN ";
            _commandLine = _commandLine + "dbo.InsuranceRatesNo ON dbo.PriceList.PriceListGUID = dbo.InsuranceRatesNo.PriceList_GUID INNER JOIN ";
            _commandLine = _commandLine + "dbo.Insurance ON dbo.InsuranceRatesNo.Insurance_GUID = dbo.Insurance.InsuranceGUID";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Gives each active actor of ActorType 1 normalised name, birth date and personal number
        /// columns, so candidate duplicates can be matched for the patient merge feature by exact
        /// keys or by SOUNDEX codes.
        /// </summary>
        [OpusDB("PatientNormalized", 650, OpusAppVer.Opus71, 3086, OPUS.Main.OpusBuild.General)]
        public View PatientNormalized()
        {
            View view = new View("PatientNormalized", OpusAppVer.Opus71, 3086, "Patient info used for patients merge feature.");
            // FN and LN map NULL to an empty string, trim, remove every inner space and
            // upper-case, so ' van Dyke ' becomes 'VANDYKE'. FNSND and LNSND use only the first
            // four of those characters, so 'VANDYKE' and 'VANDER' both give SOUNDEX('VAND'), which
            // is V530. BD drops the time of BirthDate, and PN turns '123.456-78 9' into
            // '123456789'.
            var sqlCommand = "\r\nCREATE VIEW dbo.PatientNormalized AS\r\n" +
"SELECT\r\n" +
"    ActorId,\r\n" +
"    FirstName,\r\n" +
"    LastName,\r\n" +
"    UPPER(REPLACE(LTRIM(RTRIM(ISNULL(FirstName, ''))), ' ', '')) AS FN,\r\n" +
"    SOUNDEX(LEFT(UPPER(REPLACE(LTRIM(RTRIM(ISNULL(FirstName, ''))), ' ', '')), 4)) AS FNSND,\r\n" +
"\r\n" +
"    UPPER(REPLACE(LTRIM(RTRIM(ISNULL(LastName, ''))), ' ', '')) AS LN,\r\n" +
"    SOUNDEX(LEFT(UPPER(REPLACE(LTRIM(RTRIM(ISNULL(LastName, ''))), ' ', '')), 4)) AS LNSND,\r\n" +
"\r\n" +
"    CAST(BirthDate AS DATE) AS BD,\r\n" +
"\r\n" +
"    -- strip spaces, dashes, dots from PersonalNo before comparing\r\n" +
"    REPLACE(REPLACE(REPLACE(LTRIM(RTRIM(ISNULL(PersonalNo, ''))),\r\n" +
"    ' ',''), '-',''), '.','') AS PN,\r\n" +
"    AddressProtection\r\n" +
"FROM dbo.MainActor\r\n" +
"WHERE Active = 1 AND ActorType = 1\r\n" +
"            ";
            // The script is a local string here rather than _commandLine, so this builder leaves
            // the shared field as the previous builder left it.
            view.CommandLine = sqlCommand;
            return view;
        }
        #endregion

        #region Norweigan Views

        /// <summary>
        /// First of three BPatient definitions. It selects all Customer columns plus PatientActor
        /// dates, risks, flags and IDs, only for actors present in both tables because of the INNER
        /// JOIN.
        /// </summary>
        [OpusDB("BPatient", 34, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2010)]
        public View ViewBPatient2010()
        {
            // The constructor repeats the attribute's start and end pairs, Opus60 0 to Opus71
            // 2010; ViewBPatient2531 starts at that same Opus71 2010 pair.
            View view = new View("BPatient", OpusAppVer.Opus60, 0, "Combines all fields from Customer and Patient. Adds data to Customer, including risk-assessments, treatment dates, etc (67 fields)", OpusAppVer.Opus71, 2010);
            _commandLine = "";
            // Lines end in \n rather than Environment.NewLine; SQL Server treats either as
            // whitespace.
            _commandLine += "CREATE VIEW dbo.bPatient\n";
            _commandLine += "AS\n";
            // Customer.* is expanded when SQL Server creates the view, so columns later added to
            // Customer appear only after the view is recreated. A Customer column named like a
            // listed PatientActor column would make the creation fail with a duplicate column
            // name.
            _commandLine += "SELECT dbo.Customer.*, dbo.PatientActor.ExaminationDate, dbo.PatientActor.OPGDate, dbo.PatientActor.BWDate, dbo.PatientActor.XRayDate, \n";
            _commandLine += " dbo.PatientActor.NBHealth, dbo.PatientActor.AnaesthesiaWanted, dbo.PatientActor.BoxNo, dbo.PatientActor.LastParodontitisRisk, \n";
            _commandLine += " dbo.PatientActor.LastTechnicalRisk, dbo.PatientActor.LastGeneralRisk, dbo.PatientActor.RegQuitted, dbo.PatientActor.RegMoved, \n";
            _commandLine += " dbo.PatientActor.RegDeceased, dbo.PatientActor.LastCariesRisk, dbo.PatientActor.ShortNotice, dbo.PatientActor.NotCalledByDelay, \n";
            _commandLine += " dbo.PatientActor.NotCalledByPlan, dbo.PatientActor.SMS, dbo.PatientActor.OrthoRecord, dbo.PatientActor.OrthoRetention, dbo.PatientActor.EconomicResp_ID, dbo.PatientActor.ShowPhone_ID,\n";
            _commandLine += " dbo.PatientActor.OrthoActive, dbo.PatientActor.OrthoActiveDate, dbo.PatientActor.OrthoRetDate, dbo.PatientActor.EUCertificateNo, dbo.PatientActor.PassportNo \n";
            _commandLine += " FROM dbo.PatientActor INNER JOIN\n";
            _commandLine += " dbo.Customer ON dbo.PatientActor.ActorID = dbo.Customer.ActorID\n";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Same view as ViewBPatient2010 with County_ID, Home_ID and Section_ID appended after
        /// PassportNo; its start pair Opus71 2010 equals the end pair of ViewBPatient2010.
        /// </summary>
        [OpusDB("BPatient", 34, OpusAppVer.Opus71, 2010, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2531)]
        public View ViewBPatient2531()
        {
            View view = new View("BPatient", OpusAppVer.Opus71, 2010, "Combines all fields from Customer and Patient. Adds data to Customer, including risk-assessments, treatment dates, etc (67 fields)", OpusAppVer.Opus71, 2531);
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.bPatient\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT dbo.Customer.*, dbo.PatientActor.ExaminationDate, dbo.PatientActor.OPGDate, dbo.PatientActor.BWDate, dbo.PatientActor.XRayDate, \n";
            _commandLine += " dbo.PatientActor.NBHealth, dbo.PatientActor.AnaesthesiaWanted, dbo.PatientActor.BoxNo, dbo.PatientActor.LastParodontitisRisk, \n";
            _commandLine += " dbo.PatientActor.LastTechnicalRisk, dbo.PatientActor.LastGeneralRisk, dbo.PatientActor.RegQuitted, dbo.PatientActor.RegMoved, \n";
            _commandLine += " dbo.PatientActor.RegDeceased, dbo.PatientActor.LastCariesRisk, dbo.PatientActor.ShortNotice, dbo.PatientActor.NotCalledByDelay, \n";
            _commandLine += " dbo.PatientActor.NotCalledByPlan, dbo.PatientActor.SMS, dbo.PatientActor.OrthoRecord, dbo.PatientActor.OrthoRetention, dbo.PatientActor.EconomicResp_ID, dbo.PatientActor.ShowPhone_ID,\n";
            _commandLine += " dbo.PatientActor.OrthoActive, dbo.PatientActor.OrthoActiveDate, dbo.PatientActor.OrthoRetDate, dbo.PatientActor.EUCertificateNo, dbo.PatientActor.PassportNo, dbo.PatientActor.County_ID, \n";
            _commandLine += " dbo.PatientActor.Home_ID, dbo.PatientActor.Section_ID \n";
            _commandLine += " FROM dbo.PatientActor INNER JOIN\n";
            _commandLine += " dbo.Customer ON dbo.PatientActor.ActorID = dbo.Customer.ActorID\n";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Adds ConsentToMarketing after Section_ID and otherwise matches ViewBPatient2531, whose
        /// end pair Opus71 2531 is this method's start pair.
        /// </summary>
        [OpusDB("BPatient", 34, OpusAppVer.Opus71, 2531, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3061)]
        public View ViewBPatient3061()
        {
            // The field count in the description is plain text; this method does not check it
            // against the select list.
            View view = new View("BPatient", OpusAppVer.Opus71, 2531, "Combines all fields from Customer and Patient. Adds data to Customer, including risk-assessments, treatment dates, etc (68 fields)", OpusAppVer.Opus71, 3061);
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.bPatient\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT dbo.Customer.*, dbo.PatientActor.ExaminationDate, dbo.PatientActor.OPGDate, dbo.PatientActor.BWDate, dbo.PatientActor.XRayDate, \n";
            _commandLine += " dbo.PatientActor.NBHealth, dbo.PatientActor.AnaesthesiaWanted, dbo.PatientActor.BoxNo, dbo.PatientActor.LastParodontitisRisk, \n";
            _commandLine += " dbo.PatientActor.LastTechnicalRisk, dbo.PatientActor.LastGeneralRisk, dbo.PatientActor.RegQuitted, dbo.PatientActor.RegMoved, \n";
            _commandLine += " dbo.PatientActor.RegDeceased, dbo.PatientActor.LastCariesRisk, dbo.PatientActor.ShortNotice, dbo.PatientActor.NotCalledByDelay, \n";
            _commandLine += " dbo.PatientActor.NotCalledByPlan, dbo.PatientActor.SMS, dbo.PatientActor.OrthoRecord, dbo.PatientActor.OrthoRetention, dbo.PatientActor.EconomicResp_ID, dbo.PatientActor.ShowPhone_ID,\n";
            _commandLine += " dbo.PatientActor.OrthoActive, dbo.PatientActor.OrthoActiveDate, dbo.PatientActor.OrthoRetDate, dbo.PatientActor.EUCertificateNo, dbo.PatientActor.PassportNo, dbo.PatientActor.County_ID, \n";
            _commandLine += " dbo.PatientActor.Home_ID, dbo.PatientActor.Section_ID, dbo.PatientActor.ConsentToMarketing \n";
            _commandLine += " FROM dbo.PatientActor INNER JOIN\n";
            _commandLine += " dbo.Customer ON dbo.PatientActor.ActorID = dbo.Customer.ActorID\n";
            view.CommandLine = _commandLine;
            return view;
        }
        #endregion

        #region Co-Norweigan Views

        /// <summary>
        /// Norwegian Patient view: every bPatient row extended with NoPatientActor columns through
        /// a LEFT OUTER JOIN, so patients without a NoPatientActor row keep NULLs there. bPatient
        /// must already exist when this script runs.
        /// </summary>
        [OpusDB("Patient", 37, OpusAppVer.Opus60, 0, OpusBuild.Norway, OpusAppVer.Opus60, 1089)]
        public View ViewPatientNo1089()
        {
            View view = new View("Patient", OpusAppVer.Opus60, 0, "Added the address fields to the view.", OpusAppVer.Opus60, 1089);
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            // Names are unqualified in this script, so they resolve through the default schema of
            // the user running it.
            _commandLine += "SELECT     bPatient.*, NoPatientActor.NSBStatus, NoPatientActor.NSBRullenr, NoPatientActor.MarriedTo, NoPatientActor.MarriedDate, \n";
            _commandLine += "                      NoPatientActor.NTH, NoPatientActor.SpecialDisease, \n";
            _commandLine += "                      NoPatientActor.SocialSecurityOfficeName, NoPatientActor.FreePrescriptionCardDate, NoPatientActor.HandleInsurance, \n";
            _commandLine += "                      NoPatientActor.MunicipalityName, NoPatientActor.HealthGroup, \n";
            _commandLine += "                      NoPatientActor.NoThanksToTreatment, NoPatientActor.Fylke, NoPatientActor.OrthoRefund, NoPatientActor.School_ID, NoPatientActor.Class,NoPatientActor.ClassDate\n";
            _commandLine += "FROM         bPatient LEFT OUTER JOIN\n";
            _commandLine += "                      NoPatientActor ON bPatient.ActorID = NoPatientActor.ActorID\n";
            view.CommandLine = _commandLine;
            return view;
        }
        
        /// <summary>
        /// Same join with dbo-qualified names; compared with ViewPatientNo1089 it no longer selects
        /// SocialSecurityOfficeName.
        /// </summary>
        [OpusDB("Patient", 37, OpusAppVer.Opus60, 1089, OpusBuild.Norway, OpusAppVer.Opus71, 1998)]
        public View ViewPatientNo1998()
        {
            View view = new View("Patient", OpusAppVer.Opus60, 1089, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 16 norwegian fields (83 total)", OpusAppVer.Opus71, 1998);
            _commandLine = "";
            _commandLine += " CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.bPatient.*, dbo.NoPatientActor.NSBStatus, dbo.NoPatientActor.NSBRullenr, dbo.NoPatientActor.MarriedTo, dbo.NoPatientActor.MarriedDate, \n";
            _commandLine += "                      dbo.NoPatientActor.NTH, dbo.NoPatientActor.SpecialDisease, dbo.NoPatientActor.FreePrescriptionCardDate, dbo.NoPatientActor.HandleInsurance, \n";
            _commandLine += "                      dbo.NoPatientActor.MunicipalityName, dbo.NoPatientActor.HealthGroup, dbo.NoPatientActor.NoThanksToTreatment, dbo.NoPatientActor.Fylke, \n";
            _commandLine += "                      dbo.NoPatientActor.OrthoRefund, dbo.NoPatientActor.School_ID, dbo.NoPatientActor.Class, dbo.NoPatientActor.ClassDate\n";
            _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.NoPatientActor ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID\n";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Adds NoPatientActor.CountryCode after OrthoRefund; otherwise the same as
        /// ViewPatientNo1998.
        /// </summary>
        [OpusDB("Patient", 37, OpusAppVer.Opus71, 1998, OpusBuild.Norway, OpusAppVer.Opus71, 2475)]
        public View ViewPatientNo2475()
        {
            View view = new View("Patient", OpusAppVer.Opus71, 1998, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 16 norwegian fields (83 total)", OpusAppVer.Opus71, 2475);
            _commandLine = "";
            _commandLine += " CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.bPatient.*, dbo.NoPatientActor.NSBStatus, dbo.NoPatientActor.NSBRullenr, dbo.NoPatientActor.MarriedTo, dbo.NoPatientActor.MarriedDate, \n";
            _commandLine += "                      dbo.NoPatientActor.NTH, dbo.NoPatientActor.SpecialDisease, dbo.NoPatientActor.FreePrescriptionCardDate, dbo.NoPatientActor.HandleInsurance, \n";
            _commandLine += "                      dbo.NoPatientActor.MunicipalityName, dbo.NoPatientActor.HealthGroup, dbo.NoPatientActor.NoThanksToTreatment, dbo.NoPatientActor.Fylke, \n";
            _commandLine += "                      dbo.NoPatientActor.OrthoRefund, dbo.NoPatientActor.CountryCode, dbo.NoPatientActor.School_ID, dbo.NoPatientActor.Class, dbo.NoPatientActor.ClassDate\n";
            _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.NoPatientActor ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID\n";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Extends the Norwegian Patient view with AcceptsSMSSalesOffers, the patient's insurance
        /// provider link with its start and end dates, and the provider's CompanyName as
        /// InsuranceCompany.
        /// </summary>
        [OpusDB("Patient", 37, OpusAppVer.Opus71, 2475, OpusBuild.Norway, OpusAppVer.Opus71, 2478)]
        public View ViewPatientNo2478()
        {
            View view = new View("Patient", OpusAppVer.Opus71, 2475, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 16 norwegian fields (83 total)", OpusAppVer.Opus71, 2478);
            _commandLine = "";
            _commandLine += " CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.bPatient.*, dbo.NoPatientActor.NSBStatus, dbo.NoPatientActor.NSBRullenr, dbo.NoPatientActor.MarriedTo, dbo.NoPatientActor.MarriedDate, \n";
            _commandLine += "                      dbo.NoPatientActor.NTH, dbo.NoPatientActor.SpecialDisease, dbo.NoPatientActor.FreePrescriptionCardDate, dbo.NoPatientActor.HandleInsurance, \n";
            _commandLine += "                      dbo.NoPatientActor.MunicipalityName, dbo.NoPatientActor.HealthGroup, dbo.NoPatientActor.NoThanksToTreatment, dbo.NoPatientActor.Fylke, \n";
            _commandLine += "                      dbo.NoPatientActor.OrthoRefund, dbo.NoPatientActor.CountryCode, dbo.NoPatientActor.School_ID, dbo.NoPatientActor.Class, dbo.NoPatientActor.ClassDate,\n";
            _commandLine += "                      dbo.NoPatientActor.AcceptsSMSSalesOffers, lnkInsuranceProviderPatient.InsuranceProvider_ID, lnkInsuranceProviderPatient.StartDate, lnkInsuranceProviderPatient.EndDate, dbo.MainActor.CompanyName AS InsuranceCompany \n";
            _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.NoPatientActor ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID\n";
            // Each added join is LEFT OUTER, so a patient with no insurance link keeps one row
            // with NULL link and company columns. A patient with two link rows appears twice, once
            // per provider period.
            _commandLine += "                          LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.lnkInsuranceProviderPatient ON dbo.bPatient.ActorID = dbo.lnkInsuranceProviderPatient.Patient_Id\n";
            _commandLine += "                          LEFT OUTER JOIN\n";
            // The insurance company is the MainActor row whose ActorID equals the link's
            // InsuranceProvider_ID; MainActor is joined here only for that lookup.
            _commandLine += "                      dbo.MainActor ON dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID = dbo.MainActor.ActorID\n";
            
            view.CommandLine = _commandLine;
            return view;
        }
        #endregion

    }
}
