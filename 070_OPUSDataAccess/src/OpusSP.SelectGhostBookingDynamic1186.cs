/*
 * Builds an SP record whose script creates SelectGhostBookingDynamic, a procedure returning ghost
 * bookings filtered by business, employee and patient, plus up to five optional related result
 * sets chosen by bit flags. The first SELECT always runs. Each flagged block repeats the same
 * three filters, so every extra set covers the same ghost bookings. Sets whose flag is 0 are
 * omitted entirely rather than returned empty, so a caller reading results by position must know
 * which flags it passed. The method itself only concatenates text into the shared _commandLine
 * field and stores it on the record.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		[OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus60, 1183, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1186)]			
		public SP SelectGhostBookingDynamic1186()
		{		
			SP SPrec = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus60, 1183, ""  ,  OpusAppVer.Opus60 , 1186);         			
			// Resets the shared field; without this, text left by another method would precede
			// CREATE PROCEDURE.
			_commandLine = "";        							
      		
			_commandLine += "          CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n"; 
			_commandLine += "@Business_ID int,\n"; 
			_commandLine += "@Employee_ID int,\n"; 
			_commandLine += "@Patient_ID int,\n"; 
			// Every flag defaults to 0, so a call that passes only the three IDs gets just the
			// main GhostBooking result set.
			_commandLine += "@Period bit = 0,\n"; 
			_commandLine += "@Appointments bit = 0,\n"; 
			_commandLine += "@Treatment bit = 0,\n"; 
			_commandLine += "@DentalRecord bit = 0,\n"; 
			_commandLine += "@BookingHistory bit = 0\n"; 
			_commandLine += "AS \n"; 
			_commandLine += "/* \n"; 
			_commandLine += "Returns: \n"; 
			_commandLine += "Table 	GhostBooking	always \n"; 
			_commandLine += "*/ \n"; 
			_commandLine += "SET NOCOUNT ON; \n"; 
			_commandLine += "\n"; 
			// Though named as text, the variable is a DateTime; the string built on the next line
			// is converted to DateTime when assigned.
			_commandLine += "DECLARE @FromDateText DateTime\n"; 
			// Builds today's date at midnight as yyyymmdd text. The time of day is dropped, so
			// appointments from earlier today are
			// still included.
			_commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n"; 
			_commandLine += "\n"; 
			// The main set uses LEFT JOINs, so a ghost booking with no matching customer, employee
			// or original booking still appears, with nulls in those columns.
			_commandLine += "	SELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID, \n"; 
			_commandLine += "	Customer.CustomerNo, Customer.DisplayedPersonalNo, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n"; 
			// Pads the employee number to three digits before the name: EmployeeNo 7 gives '0007',
			// whose right three characters are '007', so '007 ' plus the name; 1234 gives
			// '0001234' and shows '234'. A null EmployeeNo or name makes the whole value null.
			_commandLine += "	RIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n"; 
			_commandLine += "	RIGHT('000' + Convert(varchar, EmployeeSimple.EmployeeNo), 3)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n"; 
			_commandLine += "	FROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n"; 
			_commandLine += "	LEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n"; 
			_commandLine += "	LEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n"; 
			_commandLine += "	LEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n"; 
			// A filter value of 0 disables that filter: Employee_ID 0 matches every responsible
			// employee, and all three IDs at 0 return every ghost booking.
			_commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n"; 
			_commandLine += "	ORDER BY GhostBookingID\n"; 
			_commandLine += "\n"; 
			// Optional sets follow the main set in this fixed order: Period, Appointments,
			// Treatment, DentalRecord, BookingHistory.
			_commandLine += "if (@Period  = 1)	\n"; 
			_commandLine += "BEGIN\n"; 
			_commandLine += "	SELECT   GhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeSimple.Colour, GhostBooking.TS_Booking\n"; 
			// Periods are linked through Period.Booking_ID equal to GhostBookingID; the LEFT JOIN
			// keeps periods whose employee is missing, with Colour null.
			_commandLine += "	FROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN EmployeeSimple ON EmployeeSimple.ActorID = Period.Employee_ID\n"; 
			_commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n"; 
			_commandLine += "END\n"; 
			_commandLine += "\n"; 
			_commandLine += "if (@Appointments  = 1)	\n"; 
			_commandLine += "BEGIN\n"; 
			_commandLine += "	SELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n"; 
			// Appointments are joined on the patient (Actor_ID), not on a booking ID, so each
			// ghost booking lists all of its patient's bookings; a patient with two ghost bookings
			// gets every booking twice, once per GhostBookingID.
			_commandLine += "	FROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n"; 
			_commandLine += "	LEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n"; 
			_commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n"; 
			// Only bookings starting at or after midnight today are returned, so earlier history
			// is excluded.
			_commandLine += "	AND [Start] >= @FromDateText\n"; 
			_commandLine += "	ORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n"; 
			_commandLine += "END\n"; 
			_commandLine += "\n"; 
			_commandLine += "if (@Treatment = 1)	\n"; 
			_commandLine += "BEGIN\n"; 
			// When Treatment.Name is an empty string the first 20 characters of Text are used,
			// with ISNULL turning a null Text into 20 spaces; a null Name is not equal to '' and
			// so passes through the ELSE branch as null.
			_commandLine += "	SELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n"; 
			_commandLine += "	FROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n"; 
			_commandLine += "	INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n"; 
			_commandLine += "	INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n"; 
			// These INNER JOINs drop any treatment link that lacks a TreatmentCode, ItemCode or
			// ItemCodeGroup row; ItemCode is matched by using the treatment code ID as its
			// ItemCodeID.
			_commandLine += "	INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n"; 
			_commandLine += "	INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n"; 
			// The LEFT JOIN keeps treatments without a price, leaving PriceCode null.
			_commandLine += "	LEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n"; 
			_commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n"; 
			_commandLine += "END\n"; 
			_commandLine += "	\n"; 
			_commandLine += "if (@DentalRecord = 1)	\n"; 
			_commandLine += "BEGIN\n"; 
			_commandLine += "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n"; 
			_commandLine += "	FROM lnkBookingTreatment \n"; 
			// The INNER JOIN on Journal keeps only treatment links whose DentalRecord_ID matches a
			// journal entry.
			_commandLine += "	INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n"; 
			_commandLine += "	INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n"; 
			_commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n"; 
			_commandLine += "\n"; 
			_commandLine += "\n"; 
			_commandLine += "END\n"; 
			_commandLine += "\n"; 
			_commandLine += "	\n"; 
			_commandLine += "if (@BookingHistory = 1)	\n"; 
			_commandLine += "BEGIN\n"; 
			_commandLine += "	SELECT BookingHistory.* \n"; 
			_commandLine += "	FROM BookingHistory \n"; 
			// History is matched through the ghost booking's OriginalBooking_ID, so a ghost
			// booking with no original booking contributes no rows.
			_commandLine += "	INNER JOIN GhostBooking ON GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID \n"; 
			_commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n"; 
			_commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n"; 
			_commandLine += "\n"; 
			_commandLine += "\n"; 
			_commandLine += "END\n"; 
			_commandLine += "\n"; 
			// Ends the procedure with return status 0 after whichever result sets were produced.
			_commandLine += "RETURN\n"; 
			SPrec.CommandLine = _commandLine;			
			return SPrec;							
		}								
	}    
}
