/*
 * Builds the T-SQL text of the dbo.GetBusinessWithEcoSettings stored procedure and returns it
 * inside an SP object tagged by an OpusDB attribute that repeats the procedure name and numbers.
 * The procedure takes one business ID and returns three result sets in a fixed order: the business
 * row joined to its own economy settings, the economy settings of its enterprise, and its
 * ImageActor rows. A caller reading the results has to consume them in that order. The text is
 * gathered in the class's shared _commandLine field and then copied to the SP.
 */
using OPUS.Main;
namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        [OpusDB("GetBusinessWithEcoSettings", 1535, OpusAppVer.Opus60, 0,OPUS.Main.OpusBuild.General,OpusAppVer.Opus60, 1096)]
		public SP GetBusinessWithEcoSettings1096()
		{   
             // The name and numbers passed here match those in the OpusDB attribute above.
             SP setup = new SP("GetBusinessWithEcoSettings",OpusAppVer.Opus60, 0 , "",OpusAppVer.Opus60, 1096 );
            // Clears the shared field so no text from an earlier builder in this class is carried
            // into this procedure.
            _commandLine = "";
			_commandLine += "            CREATE PROCEDURE dbo.GetBusinessWithEcoSettings \n";
			_commandLine += "@BusinessID int\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			// NOCOUNT ON stops row-count messages from being sent alongside the three result sets.
			_commandLine += "SET NOCOUNT ON;\n";
			_commandLine += "\n";
			_commandLine += "DECLARE @EnterpriseID int \n";
			// If no Business row has this ActorID, @EnterpriseID stays NULL, and the second result
			// set comes back empty because ActorID = NULL matches no row.
			_commandLine += "SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)\n";
			_commandLine += "\n";
			_commandLine += "SELECT     Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo, \n";
			_commandLine += "                      Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType, \n";
			_commandLine += "                      Business.InvoiceExtCheck, Business.EmailSender, Business.EmailSmtpSender, \n";
			_commandLine += "                      Business.UseEnterpriseEcoSettings, Business.AddressID, Business.TS_Address, Business.Name, Business.Address1, \n";
			// Work is a reserved word in T-SQL, so this column has to stay in brackets.
			_commandLine += "                      Business.Address2, Business.City, Business.PostalCode, Business.MunicipalityCode, Business.AddressDiffer, Business.Home, Business.[Work], Business.Fax, \n";
			_commandLine += "                      Business.Mobile, Business.ActorID, Business.TS_MainActor, Business.ClassicID, Business.ActorType, Business.RegDate, \n";
			_commandLine += "                      Business.RevDate, Business.Active, Business.Notes, Business.CreationType, Business.Country, \n";
			_commandLine += "                      Business.HaveNBActor, Business.Email, Business.OrgNo, Business.CompanyName, Business.Title, Business.FirstName, \n";
			_commandLine += "                      dbo.Business.LastName, dbo.Business.Initials, dbo.Business.DisplayedName, dbo.Business.BirthDate, dbo.Business.PersonalNo, \n";
			_commandLine += "                      dbo.Business.Sex, dbo.Business.Profession, dbo.Business.Picture, dbo.Business.AccountType, dbo.Business.AccountNumber, \n";
			_commandLine += "                      dbo.EconomySettingActor.ReminderFee, dbo.EconomySettingActor.DaysToDue, dbo.EconomySettingActor.DaysDueToReminder1, \n";
			_commandLine += "                      dbo.EconomySettingActor.DaysDueToReminder2, dbo.EconomySettingActor.DaysToDeptRecovery, dbo.EconomySettingActor.MinInterestFee, \n";
			_commandLine += "                      dbo.EconomySettingActor.DaysBeforeInterest, dbo.EconomySettingActor.DeptRecoveryFee, dbo.EconomySettingActor.InvoiceFee, \n";
			_commandLine += "                      dbo.EconomySettingActor.PatDealsWithDentInc, dbo.EconomySettingActor.InterestRate, dbo.EconomySettingActor.DaysReminder, \n";
			_commandLine += "                      dbo.EconomySettingActor.ReminderFee2, dbo.EconomySettingActor.MinLoss, dbo.EconomySettingActor.AdmFee, \n";
			_commandLine += "                      dbo.EconomySettingActor.AbsenteeFee\n";
			// The LEFT OUTER JOIN keeps the business row even when it has no EconomySettingActor
			// row, and the economy columns are then NULL.
			_commandLine += "FROM         dbo.Business LEFT OUTER JOIN\n";
			_commandLine += "                      dbo.EconomySettingActor ON dbo.Business.ActorID = dbo.EconomySettingActor.ActorID\n";
			_commandLine += "WHERE dbo.Business.ActorID = @BusinessID\n";
			_commandLine += "\n";
			// Returning the enterprise's settings next to the business's own settings and its
			// UseEnterpriseEcoSettings flag gives the caller both sets in one call.
			_commandLine += "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID\n";
			_commandLine += "\n";
			_commandLine += "Select * FROM ImageActor WHERE ActorID = @BusinessID\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "RETURN       \n";
            setup.CommandLine = _commandLine;
            return setup;
		}
    }
}
