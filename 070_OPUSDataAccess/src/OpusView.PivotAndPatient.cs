/*
 * Builds SQL Server CREATE VIEW scripts and returns each one as a View object whose CommandLine
 * holds the script text. The views cover booking and patient pivot reporting, normalized patient
 * names for matching, Norwegian insurance rates, external message recipients and customer
 * health-group periods. Most methods build their text in the shared _commandLine field and set it
 * to an empty string first, so the field holds only the script of the last method called.
 * CustomerHistoryWithPeriods and PatientNormalized build their text without that field. Several
 * views read others, so dbo.bPatient must exist before dbo.Patient, and dbo.Patient must exist
 * before any view that selects from it.
 */
using System;
using System.Linq;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {

        /// <summary>
        /// Produces one row per booking for pivot reporting. Each row splits the booking start into
        /// year, quarter, month, ISO week and weekday parts. It adds the responsible employee, the
        /// resource, the patient, the registering user and the patient's journal total for the
        /// booking day.
        /// </summary>
        [OpusDB("PivotBooking", 506, OpusAppVer.Opus71, 2974, OPUS.Main.OpusBuild.General)]
        public View ViewPivotBooking()
        {
            View view;
            view = new View("PivotBooking", OpusAppVer.Opus71, 2974, "");
            // This reset is needed because _commandLine is shared by the methods in this class and
            // still holds the previous script; appending without it would put two CREATE VIEW
            // statements in one script.
            _commandLine = "";
            _commandLine = _commandLine + "CREATE VIEW [dbo].[PivotBooking] " + Environment.NewLine;
            // When SkipEncryption is false, WITH ENCRYPTION goes between the view name and AS, the
            // only place SQL Server accepts that option. SQL Server then hides the view's
            // definition text from catalog queries. When it is true, the option is left out.
            if (!SkipEncryption) {
              _commandLine += "WITH ENCRYPTION ";
            }
            _commandLine = _commandLine + "AS " + Environment.NewLine;
            // The constant 1 in NoOfVisits lets a pivot sum count bookings.
            // BookingAmountInDentalRecord is NULL when the patient has no qualifying journal lines
            // on the booking day.
            _commandLine = _commandLine + " SELECT 1 AS NoOfVisits, dbo.Booking.Duration AS BookingDuration, tbl1.Amount AS BookingAmountInDentalRecord, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Employee.DisplayedName AS EmployeeFullName, dbo.Employee.EmployeeNo AS EmployeeNo, dbo.BookingCategory.BookingCategoryName, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Booking.Start AS BookingStart, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Booking.[End] AS BookingEnd, " + Environment.NewLine;
            _commandLine = _commandLine + "                      YEAR(dbo.Booking.Start) AS BookingDateYear," + Environment.NewLine;
            // Quarter comes from the start month, so a booking in May gives 2 and one in November
            // gives 4.
            _commandLine = _commandLine + "                      DATEPART(qq, dbo.Booking.Start) AS BookingDateQuartal," + Environment.NewLine;
            _commandLine = _commandLine + "                      MONTH(dbo.Booking.Start) AS BookingDateMonth," + Environment.NewLine;
            _commandLine = _commandLine + "                      DATENAME(MONTH,dbo.Booking.Start) AS BookingMonthName," + Environment.NewLine;
            // ISO_WEEK counts weeks from Monday, with week 1 being the week that holds the year's
            // first Thursday. Bookings early in January can therefore fall in week 52 or 53 of the
            // previous year, while BookingDateYear still shows the new year.
            _commandLine = _commandLine + "                      DATEPART(ISO_WEEK, dbo.Booking.Start) AS BookingWeek," + Environment.NewLine;
            // DATEPART(dw) and DATENAME depend on the session's DATEFIRST and language settings.
            // Under the us_english defaults, 1 means Sunday; with DATEFIRST set to 1 it means
            // Monday.
            _commandLine = _commandLine + "                      DATEPART(dw, dbo.Booking.Start) AS BookingDateDayOfWeek, " + Environment.NewLine;
            _commandLine = _commandLine + "                      DATENAME(WEEKDAY,dbo.Booking.Start) AS BookingDayName," + Environment.NewLine;
            _commandLine = _commandLine + "                      cast(dbo.Booking.RegDate as DATE) AS BookingRegDate," + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Booking.PatientHasArrived AS ArrivedDate, " + Environment.NewLine;
            // Gives minutes from arrival to booking start. Arriving at 09:50 for a 10:00 booking
            // gives 10, arriving at 10:05 gives -5, and a NULL arrival gives NULL.
            _commandLine = _commandLine + "                      DATEDIFF(mi, dbo.Booking.PatientHasArrived, dbo.Booking.Start) AS ArrivedMinutesBeforeStart, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Booking.SMSReminder, dbo.Resource.ResourceName AS BookingResourceName, dbo.Patient.DisplayedName AS PatientFullName, " + Environment.NewLine;
            _commandLine = _commandLine + "                      Patient.Active AS PatientActive, CAST(Patient.RegDate AS DATE) AS PatientRegDate, CAST(RegDeceased AS DATE) AS PatientRegDeceasedDate, " + Environment.NewLine;
            _commandLine = _commandLine + "                      CAST(Patient.RegQuitted AS DATE) AS PatientRegQuittedDate, CAST(Patient.RegMoved AS DATE) AS PatientRegMovedDate, " + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Patient.City AS PatientCity, dbo.Patient.PostalCode AS PatientPostalCode, dbo.[User].FullName AS UserFullName, dbo.[User].Username, dbo.Patient.AddressProtection AS AddressProtection, " + Environment.NewLine;
            // Maps the numeric booking status to text. Any other value, including NULL, falls to
            // ELSE and shows as 'Unknown'.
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
            _commandLine = _commandLine + "FROM         dbo.Booking LEFT OUTER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.BookingCategory ON dbo.BookingCategory.BookingCategoryGUID = dbo.Booking.BookingCategory_GUID LEFT OUTER JOIN" + Environment.NewLine;
            // The LEFT join to Patient keeps bookings with no matching patient; their patient
            // columns are NULL.
            _commandLine = _commandLine + "                      dbo.Patient ON dbo.Booking.Actor_ID = dbo.Patient.ActorID INNER JOIN" + Environment.NewLine;
            // These INNER joins use Booking columns, so a booking whose responsible employee or
            // resource has no matching row is dropped from the view entirely.
            _commandLine = _commandLine + "                      dbo.Employee ON dbo.Booking.RespEmployee_ID = dbo.Employee.ActorID INNER JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.Resource ON dbo.Booking.Resource_ID = dbo.Resource.ResourceID LEFT JOIN" + Environment.NewLine;
            _commandLine = _commandLine + "                      dbo.[User] ON dbo.Booking.RegByUser_ID  = dbo.[User].UserID LEFT OUTER JOIN" + Environment.NewLine;
            // tbl1 adds up Hon per patient per calendar day from the journal, so the amount can be
            // matched to bookings by date.
            _commandLine = _commandLine + "                          (SELECT     PID, SUM(Hon) AS Amount, CONVERT(Date, Dato) AS DRDay" + Environment.NewLine;
            _commandLine = _commandLine + "                            FROM          dbo.Journal" + Environment.NewLine;
            // Keeps only lines with Status 'U', a non-null Hon and Kode above 2449, which already
            // implies Kode > 0, and excludes the listed codes.
            _commandLine = _commandLine + "                            WHERE      (Kode > 0) AND (NOT (Hon IS NULL)) AND (Status = 'U') AND (Kode NOT IN (32000, 32001, 32002, 32003, 32004, 32005)) AND (Kode > 2449)" + Environment.NewLine;
            // The join matches on patient and on the booking start's date with the time dropped.
            // Every booking a patient has on the same day therefore shows that day's full total.
            _commandLine = _commandLine + "                            GROUP BY CONVERT(date, Dato), PID) AS tbl1 ON dbo.Booking.Actor_ID = tbl1.PID AND tbl1.DRDay = CONVERT(date, dbo.Booking.Start)" + Environment.NewLine;
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Produces one row per patient actor with name, contact, address, risk and customer number
        /// columns for pivot reporting. Count is the constant 1, so row counts can be summed.
        /// </summary>
        [OpusDB("PivotPatient", 508, OpusAppVer.Opus71, 2974, OPUS.Main.OpusBuild.General)]
        public View ViewPivotPatient()
        {
            View view;
            view = new View("PivotPatient", OpusAppVer.Opus71, 2974, "");
            _commandLine = "";
            _commandLine = _commandLine + "CREATE VIEW [dbo].[PivotPatient] " + Environment.NewLine;
            if (!SkipEncryption)
            {
                _commandLine += "WITH ENCRYPTION ";
            }
            _commandLine = _commandLine + "AS " + Environment.NewLine;
            // DATEDIFF in years counts calendar-year boundaries crossed, not completed birthdays.
            // Someone born in December shows CurrentAge 1 from the following January.
            _commandLine = _commandLine + "SELECT     1 AS Count, MainActor.FirstName, MainActor.LastName, MainActor.BirthDate, MainActor.PersonalNo, MainActor.DisplayedPersonalNo, DATEDIFF(yyyy, MainActor.BirthDate, GETDATE()) AS CurrentAge, " + Environment.NewLine;
            _commandLine = _commandLine + "MainActor.Title, MainActor.Profession, MainActor.Home, MainActor.[Work], MainActor.Mobile, MainActor.Fax, " + Environment.NewLine;
            _commandLine = _commandLine + "Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, MainActor.Country, MainActor.Email, MainActor.OrgNo, " + Environment.NewLine;
            _commandLine = _commandLine + "MainActor.Sex, MainActor.AccountNumber, PatientActor.PassportNo, MainActor.Notes, PatientActor.ExaminationDate, " + Environment.NewLine;
            _commandLine = _commandLine + "PatientActor.LastCariesRisk, PatientActor.LastParodontitisRisk, PatientActor.LastTechnicalRisk, PatientActor.LastGeneralRisk, MainActor.Active, CustomerActor.CustomerNo, MainActor.AddressProtection " + Environment.NewLine;
            // This uses nested join syntax: MainActor, Address and CustomerActor are joined first,
            // and the final ON binds that group to PatientActor. Every PatientActor row is kept,
            // and an actor with several Address rows appears once per address.
            _commandLine = _commandLine + "FROM         PatientActor LEFT OUTER JOIN " + Environment.NewLine;
            _commandLine = _commandLine + "MainActor LEFT OUTER JOIN " + Environment.NewLine;
            _commandLine = _commandLine + "Address ON MainActor.ActorID = Address.Actor_ID LEFT OUTER JOIN " + Environment.NewLine;
            _commandLine += "CustomerActor ON MainActor.ActorID = CustomerActor.ActorID ON PatientActor.ActorID = MainActor.ActorID ";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Lists the distinct recipient IDs of actors whose ActorType is -10 or -11. Each ID is the
        /// actor's EmailExtranet value, or OrgNo as text when EmailExtranet is NULL.
        /// </summary>
        [OpusDB("ExternalMessageRecipientView", 340, OpusAppVer.Opus71, 2342, OPUS.Main.OpusBuild.Norway)]
        public View ViewExternalMessageRecipientView()
        {
            View view = new View("ExternalMessageRecipientView", OpusAppVer.Opus71, 2342, "Selects all HER-ID (and equivalent) from DB as Recipient ID. Will exclude any IDs from KithRecipients");
            _commandLine = "";
            _commandLine = _commandLine + "CREATE VIEW [dbo].[ExternalMessageRecipientView] " + Environment.NewLine;
            if (!SkipEncryption)
            {
                _commandLine += "WITH ENCRYPTION ";
            }
            _commandLine = _commandLine + "AS " + Environment.NewLine;
            // SQL Server allows ORDER BY in a view only together with TOP, hence TOP (100)
            // PERCENT. These pieces are joined with no line breaks, so the trailing spaces keep
            // the keywords of one piece from running into the next.
            _commandLine += "SELECT DISTINCT TOP (100) PERCENT value AS RecipientID                                                                                                                  ";
            _commandLine += "FROM         (SELECT DISTINCT value                                                                                                                                     ";
            // EmailExtranet wins when present. An actor with EmailExtranet NULL and OrgNo 123 gets
            // value '123', and OrgNo is ignored whenever EmailExtranet is set.
            _commandLine += "                       FROM          (SELECT  ActorType, (CASE WHEN dbo.MainActor.[EmailExtranet] IS NOT NULL THEN dbo.MainActor.[EmailExtranet] ELSE CONVERT(VarChar(300),     ";
            _commandLine += "                                                                      dbo.MainActor.[OrgNo]) END) AS value, EmailExtranet, OrgNo                                        ";
            _commandLine += "                                               FROM          dbo.MainActor) AS t1                                                                                       ";
            _commandLine += "                       WHERE      ((EmailExtranet IS NOT NULL) OR                                                                                                        ";
            // Rows where both EmailExtranet and OrgNo are NULL are filtered out, so RecipientID is
            // never NULL. DISTINCT folds actors that share the same value into one row.
            _commandLine += "                                              ( OrgNo IS NOT NULL )) and (ActorType in (-10,-11))) AS t2                                                                ";
            _commandLine += "ORDER BY RecipientID                                                                                                                                                    ";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Turns CustomerHistory into health-group periods per customer for Norway statistics. The
        /// first branch adds one open period per patient whose highest CustomerHistoryID is above
        /// 0. That period runs from the RegDate of that newest history row, or 1900-01-01 when it
        /// is NULL, to a NULL ToDate, and uses the Patient row's current HealthGroup.
        /// </summary>
        [OpusDB("CustomerHistoryWithPeriods", 550, OpusAppVer.Opus71, 2632, OPUS.Main.OpusBuild.Norway)]
        public View CustomerHistoryWithPeriods()
        {
            View view = new View("CustomerHistoryWithPeriods", OpusAppVer.Opus71, 2632, "Help view used by Dental care statistics window for Norway.");
            // ExtHistory numbers each customer's rows newest-first, and the second branch pairs
            // each row with the next older one. With history IDs 5 (RegDate A) and 9 (RegDate B),
            // row 9 gives a period from A to B and row 5 gives one from NULL to A. The first
            // branch adds the period from B to NULL. UNION drops duplicate rows. This script uses
            // bare \n line breaks and never adds WITH ENCRYPTION.
            view.CommandLine = @"CREATE VIEW [dbo].[CustomerHistoryWithPeriods] AS " + "\n" +
                        @"WITH ExtHistory AS " + "\n" +
                        @"( " + "\n" +
                        @"SELECT " + "\n" +
                        "\tROW_NUMBER() OVER (PARTITION BY Customer_ID ORDER BY CustomerHistoryID DESC) AS RowNumber, * " + "\n" +
                        @"FROM CustomerHistory " + "\n" +
                        @") " + "\n" +
                        @"SELECT " + "\n" +
                        "\tActorID, " + "\n" +
                        "\tHealthGroup, " + "\n" +
                        "\t(SELECT ISNULL(CustomerHistory.RegDate, CONVERT(DATETIME, '1900-01-01')) FROM CustomerHistory WHERE CustomerHistoryID = " + "\n" +
                        "\t\t(SELECT MAX(CustomerHistoryID) FROM CustomerHistory WHERE Customer_ID = ActorID)) AS FromDate, " + "\n" +
                        @"NULL AS ToDate " + "\n" +
                        @"FROM Patient " + "\n" +
                        @"WHERE (SELECT MAX(CustomerHistoryID) FROM CustomerHistory WHERE Customer_ID = ActorID) > 0 " + "\n" +
                        @"UNION " + "\n" +
                        @"SELECT " + "\n" +
                        "\tm1.Customer_ID, " + "\n" +
                        "\tm1.HealthGroup, " + "\n" +
                        "\tm2.RegDate AS FromDate, " + "\n" +
                        "\tm1.RegDate AS ToDate " + "\n" +
                        @"FROM ExtHistory m1 LEFT JOIN ExtHistory m2 ON m1.Customer_ID = m2.Customer_ID AND m1.RowNumber+1 = m2.RowNumber " + "\n";
              return view;
        }

        /// <summary>
        /// Flattens each Norwegian insurance rate row together with its price list and insurance.
        /// The script never adds WITH ENCRYPTION, whatever SkipEncryption holds.
        /// </summary>
        [OpusDB("NoInsuranceRates", 600, OpusAppVer.Opus71, 2767, OPUS.Main.OpusBuild.Norway)]
        public View NoInsuranceRates()
        {
            View view;
            view = new View("NoInsuranceRates", OpusAppVer.Opus71, 2767, "Help view used for InsuranceRates Norway.");
            _commandLine = "";
            _commandLine = _commandLine + "CREATE VIEW [dbo].[NoInsuranceRates] " + Environment.NewLine;
            _commandLine = _commandLine + "AS " + Environment.NewLine;
            // Both joins are INNER, so a rate row appears only when its PriceList_GUID and
            // Insurance_GUID both match existing rows.
            _commandLine += "SELECT dbo.PriceList.PriceListGUID, dbo.PriceList.InsuranceSystem, dbo.PriceList.StartDate, dbo.PriceList.Name, dbo.Insurance.InsuranceGUID, dbo.Insurance.InsuranceCode, dbo.Insurance.InsuranceName, ";
            _commandLine += "dbo.InsuranceRatesNo.InsuranceRatesNoGUID, dbo.InsuranceRatesNo.FraDato, dbo.InsuranceRatesNo.TilDato, dbo.InsuranceRatesNo.SortIndex, ";
            _commandLine += "dbo.InsuranceRatesNo.Amount, dbo.InsuranceRatesNo.Rate, dbo.InsuranceRatesNo.maksRepetisjoner, dbo.InsuranceRatesNo.repetisjonsprosent, ";
            _commandLine += "dbo.InsuranceRatesNo.ugyldigKombinasjon, dbo.InsuranceRatesNo.repetisjoner_pa, dbo.InsuranceRatesNo.RateLow, dbo.InsuranceRatesNo.RateHigh, ";
            _commandLine += "dbo.InsuranceRatesNo.RateHour, dbo.InsuranceRatesNo.Rate2, dbo.InsuranceRatesNo.RateLow2, dbo.InsuranceRatesNo.RateHigh2, dbo.InsuranceRatesNo.RateHour2, ";
            _commandLine += "dbo.InsuranceRatesNo.InsuranceType FROM dbo.PriceList INNER JOIN ";
            _commandLine += "dbo.InsuranceRatesNo ON dbo.PriceList.PriceListGUID = dbo.InsuranceRatesNo.PriceList_GUID INNER JOIN ";
            _commandLine += "dbo.Insurance ON dbo.InsuranceRatesNo.Insurance_GUID = dbo.Insurance.InsuranceGUID";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Produces normalized name, birth date and personal number columns, restricted to rows
        /// with Active = 1 and ActorType = 1. These columns let candidate duplicate patients be
        /// compared by equality or by SOUNDEX code.
        /// </summary>
        [OpusDB("PatientNormalized", 650, OpusAppVer.Opus71, 3086, OPUS.Main.OpusBuild.General)]
        public View PatientNormalized()
        {
            // The script is built in a local string, not _commandLine, so calling this method
            // leaves the shared field unchanged. The text starts with a line break before CREATE
            // VIEW, which SQL Server ignores.
            View PatientNormalized = new View("PatientNormalized", OpusAppVer.Opus71, 3086, "Patient info used for patients merge feature.");
            string v;
            // FN trims the name, removes all spaces and upper-cases it, and turns NULL into an
            // empty string. FNSND takes SOUNDEX of the first four characters, so ' anne marie '
            // gives FN 'ANNEMARIE', and SOUNDEX of 'ANNE' gives FNSND 'A500'. PN removes spaces,
            // dashes and dots, so '01-02 3' gives '01023'. The \r\n after the SQL line comment
            // ends it, so the REPLACE that follows is not swallowed by the comment.
            v = "\r\nCREATE VIEW dbo.PatientNormalized AS\r\n" +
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

            // No WITH ENCRYPTION is added here, whatever SkipEncryption holds.
            PatientNormalized.CommandLine = v;
            return PatientNormalized;
        }

        /// <summary>
        /// First of three bPatient definitions, carrying the version range up to Opus71 build 2010.
        /// It joins every Customer column with the PatientActor clinical, risk, ortho and
        /// registration columns.
        /// </summary>
        [OpusDB("BPatient", 34, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2010)]
        public View ViewBPatient2010()
        {
            View view;
            // Unlike the single-version views, this constructor call also receives the closing
            // version and build that match the attribute's last two arguments.
            view = new View("BPatient", OpusAppVer.Opus60, 0, "Combines all fields from Customer and Patient. Adds data to Customer, including risk-assessments, treatment dates, etc (67 fields)", OpusAppVer.Opus71, 2010);
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.bPatient\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT dbo.Customer.*, dbo.PatientActor.ExaminationDate, dbo.PatientActor.OPGDate, dbo.PatientActor.BWDate, dbo.PatientActor.XRayDate, \n";
            _commandLine += " dbo.PatientActor.NBHealth, dbo.PatientActor.AnaesthesiaWanted, dbo.PatientActor.BoxNo, dbo.PatientActor.LastParodontitisRisk, \n";
            _commandLine += " dbo.PatientActor.LastTechnicalRisk, dbo.PatientActor.LastGeneralRisk, dbo.PatientActor.RegQuitted, dbo.PatientActor.RegMoved, \n";
            _commandLine += " dbo.PatientActor.RegDeceased, dbo.PatientActor.LastCariesRisk, dbo.PatientActor.ShortNotice, dbo.PatientActor.NotCalledByDelay, \n";
            _commandLine += " dbo.PatientActor.NotCalledByPlan, dbo.PatientActor.SMS, dbo.PatientActor.OrthoRecord, dbo.PatientActor.OrthoRetention, dbo.PatientActor.EconomicResp_ID, dbo.PatientActor.ShowPhone_ID,\n";
            _commandLine += " dbo.PatientActor.OrthoActive, dbo.PatientActor.OrthoActiveDate, dbo.PatientActor.OrthoRetDate, dbo.PatientActor.EUCertificateNo, dbo.PatientActor.PassportNo \n";
            // An INNER join, so only actors present in both PatientActor and Customer appear in
            // bPatient.
            _commandLine += " FROM dbo.PatientActor INNER JOIN\n";
            _commandLine += " dbo.Customer ON dbo.PatientActor.ActorID = dbo.Customer.ActorID\n";

            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Covers Opus71 builds 2010 to 2531. It matches the previous definition plus County_ID,
        /// Home_ID and Section_ID from PatientActor.
        /// </summary>
        [OpusDB("BPatient", 34, OpusAppVer.Opus71, 2010, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2531)]
        public View ViewBPatient2531()
        {
            View view;
            view = new View("BPatient", OpusAppVer.Opus71, 2010, "Combines all fields from Customer and Patient. Adds data to Customer, including risk-assessments, treatment dates, etc (67 fields)", OpusAppVer.Opus71, 2531);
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
        /// Covers Opus71 builds 2531 to 3061 and adds ConsentToMarketing. SQL Server expands
        /// dbo.Customer.* when the view is created, so columns added to Customer later only appear
        /// after the view is created again or refreshed.
        /// </summary>
        [OpusDB("BPatient", 34, OpusAppVer.Opus71, 2531, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3061)]
        public View ViewBPatient3061()
        {
            View view;
            view = new View("BPatient", OpusAppVer.Opus71, 2531, "Combines all fields from Customer and Patient. Adds data to Customer, including risk-assessments, treatment dates, etc (68 fields)", OpusAppVer.Opus71, 3061);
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

        /// <summary>
        /// First Norwegian Patient definition, up to Opus60 build 1089. It adds the NoPatientActor
        /// columns to every bPatient column. The names are not schema-qualified here, unlike the
        /// later versions.
        /// </summary>
        [OpusDB("Patient", 37, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.Norway, OpusAppVer.Opus60, 1089)]
        public View ViewPatientNo1089()
        {
            View view;
            view = new View("Patient", OpusAppVer.Opus60, 0, "Added the address fields to the view.", OpusAppVer.Opus60, 1089);
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     bPatient.*, NoPatientActor.NSBStatus, NoPatientActor.NSBRullenr, NoPatientActor.MarriedTo, NoPatientActor.MarriedDate, \n";
            _commandLine += "                      NoPatientActor.NTH, NoPatientActor.SpecialDisease, \n";
            _commandLine += "                      NoPatientActor.SocialSecurityOfficeName, NoPatientActor.FreePrescriptionCardDate, NoPatientActor.HandleInsurance, \n";
            _commandLine += "                      NoPatientActor.MunicipalityName, NoPatientActor.HealthGroup, \n";
            _commandLine += "                      NoPatientActor.NoThanksToTreatment, NoPatientActor.Fylke, NoPatientActor.OrthoRefund, NoPatientActor.School_ID, NoPatientActor.Class,NoPatientActor.ClassDate\n";
            // A LEFT join, so patients with no NoPatientActor row still appear, with NULL in the
            // Norwegian columns.
            _commandLine += "FROM         bPatient LEFT OUTER JOIN\n";
            _commandLine += "                      NoPatientActor ON bPatient.ActorID = NoPatientActor.ActorID\n";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Covers Opus60 build 1089 to Opus71 build 1998. Compared with the previous version, it
        /// qualifies the names with dbo and leaves out SocialSecurityOfficeName.
        /// </summary>
        [OpusDB("Patient", 37, OpusAppVer.Opus60, 1089, OPUS.Main.OpusBuild.Norway, OpusAppVer.Opus71, 1998)]
        public View ViewPatientNo1998()
        {
            View view;
            view = new View("Patient", OpusAppVer.Opus60, 1089, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 16 norwegian fields (83 total)", OpusAppVer.Opus71, 1998);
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
        /// Covers Opus71 builds 1998 to 2475 and adds NoPatientActor.CountryCode after OrthoRefund.
        /// </summary>
        [OpusDB("Patient", 37, OpusAppVer.Opus71, 1998, OPUS.Main.OpusBuild.Norway, OpusAppVer.Opus71, 2475)]
        public View ViewPatientNo2475()
        {
            View view;
            view = new View("Patient", OpusAppVer.Opus71, 1998, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 16 norwegian fields (83 total)", OpusAppVer.Opus71, 2475);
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
        /// Covers Opus71 builds 2475 to 2478. It adds AcceptsSMSSalesOffers, the patient's
        /// insurance provider link with its start and end dates, and the provider's CompanyName as
        /// InsuranceCompany.
        /// </summary>
        [OpusDB("Patient", 37, OpusAppVer.Opus71, 2475, OPUS.Main.OpusBuild.Norway, OpusAppVer.Opus71, 2478)]
        public View ViewPatientNo2478()
        {
            View view;
            view = new View("Patient", OpusAppVer.Opus71, 2475, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 16 norwegian fields (83 total)", OpusAppVer.Opus71, 2478);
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
            _commandLine += "                          LEFT OUTER JOIN\n";
            // A patient with several rows in lnkInsuranceProviderPatient appears once per link,
            // and a patient with none keeps one row with NULL insurance columns.
            _commandLine += "                      dbo.lnkInsuranceProviderPatient ON dbo.bPatient.ActorID = dbo.lnkInsuranceProviderPatient.Patient_Id\n";
            _commandLine += "                          LEFT OUTER JOIN\n";
            // MainActor is joined a second time here as the insurance provider, matched on
            // InsuranceProvider_ID, to supply the company name.
            _commandLine += "                      dbo.MainActor ON dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID = dbo.MainActor.ActorID\n";

            view.CommandLine = _commandLine;
            return view;
        }

    }
}
