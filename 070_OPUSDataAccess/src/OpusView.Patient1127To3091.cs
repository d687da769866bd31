/*
 * Builds the SQL text that creates the Patient and EmployeeSimple database views, one method per
 * schema step. Each method constructs a View with a view name, a starting version and build, a
 * description and usually a target version and build, then stores a CREATE VIEW statement in its
 * CommandLine and returns it without running it. The OpusDB attribute on each method repeats the
 * same start and target pairs, and each method's target build is the next method's start build,
 * for example Norwegian Patient 2478, 2513, 2545, 2742, 2982, 3049, 3082, 3091. All methods but
 * the last Norwegian one build their text in the shared _commandLine field, so each first
 * overwrites the field before appending.
 */
using OPUS.Main;
namespace OPUS.DataAccess
{
   partial class OpusView
   {
      #region ViewPatient build

      /// <summary>
      /// Norwegian Patient step from Opus71 build 2478 to 2513; the attribute's pairs match the
      /// View constructor arguments below, and 2513 is the start build of ViewPatientNo2545, so
      /// changing either end of this step means changing the neighbouring method too.
      /// </summary>
      [OpusDB("Patient", 37, OpusAppVer.Opus71, 2478, OpusBuild.Norway, OpusAppVer.Opus71, 2513)]
      public View ViewPatientNo2513()
      {
         // The description is fixed text and is not derived from the select list, so adding or
         // removing a column leaves it as it is unless it is edited by hand.
         View viewObject = new View("Patient", OpusAppVer.Opus71, 2478, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 16 norwegian fields (83 total)", OpusAppVer.Opus71,
            2513);
         // _commandLine is a field shared with the other methods of this class; emptying it before
         // the += appends keeps text left by an earlier call out of this statement. Without it,
         // calling this method after ViewPatientFi2683 would yield both CREATE VIEW statements in
         // one string.
         _commandLine = "";
         _commandLine += " CREATE VIEW dbo.Patient\n";
         _commandLine += "AS\n";
         // In SQL Server the bPatient.* list is expanded when the view is created, so a column
         // added to bPatient later shows up in the view only after the view is created again.
         _commandLine += "SELECT     dbo.bPatient.*, dbo.NoPatientActor.NSBStatus, dbo.NoPatientActor.NSBRullenr, dbo.NoPatientActor.MarriedTo, dbo.NoPatientActor.MarriedDate, \n";
         _commandLine += "                      dbo.NoPatientActor.NTH, dbo.NoPatientActor.SpecialDisease, dbo.NoPatientActor.FreePrescriptionCardDate, dbo.NoPatientActor.HandleInsurance, \n";
         _commandLine += "                      dbo.NoPatientActor.MunicipalityName, dbo.NoPatientActor.HealthGroup, dbo.NoPatientActor.NoThanksToTreatment, dbo.NoPatientActor.Fylke, \n";
         _commandLine += "                      dbo.NoPatientActor.OrthoRefund, dbo.NoPatientActor.CountryCode, dbo.NoPatientActor.School_ID, dbo.NoPatientActor.Class, dbo.NoPatientActor.ClassDate,\n";
         // PRIVILIXImport closes the Norwegian columns in this step; the later steps add their new
         // columns directly after it, before AcceptsSMSSalesOffers.
         _commandLine += "  dbo.NoPatientActor.PRIVILIXImport,\n";
         // The three insurance columns come from the link table and the provider's CompanyName is
         // renamed InsuranceCompany, so the view has no column named CompanyName from MainActor
         // beside whatever bPatient.* supplies.
         _commandLine += "                      dbo.NoPatientActor.AcceptsSMSSalesOffers, lnkInsuranceProviderPatient.InsuranceProvider_ID, lnkInsuranceProviderPatient.StartDate, lnkInsuranceProviderPatient.EndDate, dbo.MainActor.CompanyName AS InsuranceCompany \n";
         // LEFT OUTER JOIN keeps every bPatient row; a patient with no NoPatientActor row still
         // appears, with NULL in each Norwegian column.
         _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
         _commandLine += "                      dbo.NoPatientActor ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID\n";
         _commandLine += "                          LEFT OUTER JOIN\n";
         // A patient with two lnkInsuranceProviderPatient rows appears twice, once per provider
         // and with identical patient columns; a patient with no link row appears once with NULL
         // insurance columns.
         _commandLine += "                      dbo.lnkInsuranceProviderPatient ON dbo.bPatient.ActorID = dbo.lnkInsuranceProviderPatient.Patient_Id\n";
         _commandLine += "                          LEFT OUTER JOIN\n";
         // MainActor is joined through the link table's provider id rather than the patient's
         // ActorID, so InsuranceCompany is NULL whenever the patient has no link row or the
         // provider id has no matching MainActor row.
         _commandLine += "                      dbo.MainActor ON dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID = dbo.MainActor.ActorID\n";

         // Nothing in this method runs the SQL; the caller gets the View with its CommandLine set
         // and decides what to do with it.
         viewObject.CommandLine = _commandLine;
          return viewObject;
       }




      /// <summary>
      /// Changes from the 2513 version: ImportedFromPRIVILIX and SchoolDistrictDescription are added
      /// after PRIVILIXImport.
      /// </summary>
      [OpusDB("Patient", 37, OpusAppVer.Opus71, 2513, OpusBuild.Norway, OpusAppVer.Opus71, 2545)]
      public View ViewPatientNo2545()
      {

         // Step from Opus71 build 2513 to 2545; the start build matches the target of
         // ViewPatientNo2513, and the description is carried over unchanged although the select
         // list grows.
         View viewObject = new View("Patient", OpusAppVer.Opus71, 2513, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 16 norwegian fields (83 total)", OpusAppVer.Opus71,
            2545);

        // Same reset as in the previous step, needed because the field may still hold the text
        // built by any earlier call.
        _commandLine = "";
        _commandLine += " CREATE VIEW dbo.Patient\n";
        _commandLine += "AS\n";
        _commandLine += "SELECT     dbo.bPatient.*, dbo.NoPatientActor.NSBStatus, dbo.NoPatientActor.NSBRullenr, dbo.NoPatientActor.MarriedTo, dbo.NoPatientActor.MarriedDate, \n";
        _commandLine += "                      dbo.NoPatientActor.NTH, dbo.NoPatientActor.SpecialDisease, dbo.NoPatientActor.FreePrescriptionCardDate, dbo.NoPatientActor.HandleInsurance, \n";
        _commandLine += "                      dbo.NoPatientActor.MunicipalityName, dbo.NoPatientActor.HealthGroup, dbo.NoPatientActor.NoThanksToTreatment, dbo.NoPatientActor.Fylke, \n";
        _commandLine += "                      dbo.NoPatientActor.OrthoRefund, dbo.NoPatientActor.CountryCode, dbo.NoPatientActor.School_ID, dbo.NoPatientActor.Class, dbo.NoPatientActor.ClassDate,\n";
        _commandLine += "                      dbo.NoPatientActor.PRIVILIXImport, dbo.NoPatientActor.ImportedFromPRIVILIX, dbo.NOPatientActor.SchoolDistrictDescription, \n";
        // From here on, the insurance columns and the three joins are the same as in
        // ViewPatientNo2513.
        _commandLine += "                      dbo.NoPatientActor.AcceptsSMSSalesOffers, lnkInsuranceProviderPatient.InsuranceProvider_ID, lnkInsuranceProviderPatient.StartDate, lnkInsuranceProviderPatient.EndDate, dbo.MainActor.CompanyName AS InsuranceCompany \n";
        _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
        _commandLine += "                      dbo.NoPatientActor ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID\n";
        _commandLine += "                          LEFT OUTER JOIN\n";
        _commandLine += "                      dbo.lnkInsuranceProviderPatient ON dbo.bPatient.ActorID = dbo.lnkInsuranceProviderPatient.Patient_Id\n";
        _commandLine += "                          LEFT OUTER JOIN\n";
        _commandLine += "                      dbo.MainActor ON dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID = dbo.MainActor.ActorID\n";


         viewObject.CommandLine = _commandLine;
          return viewObject;
       }





      [OpusDB("Patient", 37, OpusAppVer.Opus71, 2545, OpusBuild.Norway, OpusAppVer.Opus71, 2742)]
      public View ViewPatientNo2742()
      {
         View viewObject = new View("Patient", OpusAppVer.Opus71, 2545, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 16 norwegian fields (83 total)", OpusAppVer.Opus71,
            2742);
 // Overwrites whatever text an earlier method left in the shared field before the appends below.
 _commandLine = "";
        _commandLine += " CREATE VIEW dbo.Patient\n";
        _commandLine += "AS\n";
        _commandLine += "SELECT     dbo.bPatient.*, dbo.NoPatientActor.NSBStatus, dbo.NoPatientActor.NSBRullenr, dbo.NoPatientActor.MarriedTo, dbo.NoPatientActor.MarriedDate, \n";
        _commandLine += "                      dbo.NoPatientActor.NTH, dbo.NoPatientActor.SpecialDisease, dbo.NoPatientActor.FreePrescriptionCardDate, dbo.NoPatientActor.HandleInsurance, \n";
        _commandLine += "                      dbo.NoPatientActor.MunicipalityName, dbo.NoPatientActor.HealthGroup, dbo.NoPatientActor.NoThanksToTreatment, dbo.NoPatientActor.Fylke, \n";
        _commandLine += "                      dbo.NoPatientActor.OrthoRefund, dbo.NoPatientActor.CountryCode, dbo.NoPatientActor.School_ID, dbo.NoPatientActor.Class, dbo.NoPatientActor.ClassDate,\n";
        // SchoolDistrictArea is the one added column; the rest of the statement matches the 2545
        // step line for line.
        _commandLine += "                      dbo.NoPatientActor.PRIVILIXImport, dbo.NoPatientActor.ImportedFromPRIVILIX, dbo.NOPatientActor.SchoolDistrictDescription, dbo.NOPatientActor.SchoolDistrictArea, \n";
        _commandLine += "                      dbo.NoPatientActor.AcceptsSMSSalesOffers, lnkInsuranceProviderPatient.InsuranceProvider_ID, lnkInsuranceProviderPatient.StartDate, lnkInsuranceProviderPatient.EndDate, dbo.MainActor.CompanyName AS InsuranceCompany \n";
        _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
        _commandLine += "                      dbo.NoPatientActor ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID\n";
        _commandLine += "                          LEFT OUTER JOIN\n";
        _commandLine += "                      dbo.lnkInsuranceProviderPatient ON dbo.bPatient.ActorID = dbo.lnkInsuranceProviderPatient.Patient_Id\n";
        _commandLine += "                          LEFT OUTER JOIN\n";
        _commandLine += "                      dbo.MainActor ON dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID = dbo.MainActor.ActorID\n";


         viewObject.CommandLine = _commandLine;
          return viewObject;
       }





        /// <summary>
        /// Step from build 2742 to 2982; against the 2742 step it adds only FreeCardCheckDate,
        /// placed between FreePrescriptionCardDate and HandleInsurance.
        /// </summary>
        [OpusDB("Patient", 37, OpusAppVer.Opus71, 2742, OpusBuild.Norway, OpusAppVer.Opus71, 2982)]
        public View ViewPatientNo2982()
        {
           // This call uses the four-argument View constructor, so the target Opus71 build 2982
           // appears only in the OpusDB attribute, not on the View object.
           View viewObject = new View("Patient", OpusAppVer.Opus71, 2742, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 17 norwegian fields (84 total)");
            _commandLine = "";
            _commandLine += " CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.bPatient.*, dbo.NoPatientActor.NSBStatus, dbo.NoPatientActor.NSBRullenr, dbo.NoPatientActor.MarriedTo, dbo.NoPatientActor.MarriedDate, \n";
            // FreeCardCheckDate is inserted mid-list rather than appended, which shifts the
            // position of every later column in the view by one.
            _commandLine += "                      dbo.NoPatientActor.NTH, dbo.NoPatientActor.SpecialDisease, dbo.NoPatientActor.FreePrescriptionCardDate, dbo.NoPatientActor.FreeCardCheckDate, dbo.NoPatientActor.HandleInsurance, \n";
            _commandLine += "                      dbo.NoPatientActor.MunicipalityName, dbo.NoPatientActor.HealthGroup, dbo.NoPatientActor.NoThanksToTreatment, dbo.NoPatientActor.Fylke, \n";
            _commandLine += "                      dbo.NoPatientActor.OrthoRefund, dbo.NoPatientActor.CountryCode, dbo.NoPatientActor.School_ID, dbo.NoPatientActor.Class, dbo.NoPatientActor.ClassDate,\n";
            _commandLine += "                      dbo.NoPatientActor.PRIVILIXImport, dbo.NoPatientActor.ImportedFromPRIVILIX, dbo.NOPatientActor.SchoolDistrictDescription, dbo.NOPatientActor.SchoolDistrictArea, \n";
            _commandLine += "                      dbo.NoPatientActor.AcceptsSMSSalesOffers, lnkInsuranceProviderPatient.InsuranceProvider_ID, lnkInsuranceProviderPatient.StartDate, lnkInsuranceProviderPatient.EndDate, dbo.MainActor.CompanyName AS InsuranceCompany \n";
            _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.NoPatientActor ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID\n";
            _commandLine += "                          LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.lnkInsuranceProviderPatient ON dbo.bPatient.ActorID = dbo.lnkInsuranceProviderPatient.Patient_Id\n";
            _commandLine += "                          LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.MainActor ON dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID = dbo.MainActor.ActorID\n";

             viewObject.CommandLine = _commandLine;
             return viewObject;
        }

        [OpusDB("Patient", 37, OpusAppVer.Opus71, 2982, OpusBuild.Norway, OpusAppVer.Opus71, 3049)]
        public View ViewPatientNo3049()
        {
           // Like the 2982 step, this passes no target version and build to the View constructor;
           // the 3049 target is given only by the attribute.
           View viewObject = new View("Patient", OpusAppVer.Opus71, 2982, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 17 norwegian fields (91 total)");
           _commandLine = "";
            _commandLine += " CREATE VIEW dbo.Patient\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.bPatient.*, dbo.NoPatientActor.NSBStatus, dbo.NoPatientActor.NSBRullenr, dbo.NoPatientActor.MarriedTo, dbo.NoPatientActor.MarriedDate, \n";
            _commandLine += "                      dbo.NoPatientActor.NTH, dbo.NoPatientActor.SpecialDisease, dbo.NoPatientActor.FreePrescriptionCardDate, dbo.NoPatientActor.FreeCardCheckDate, dbo.NoPatientActor.HandleInsurance, \n";
            _commandLine += "                      dbo.NoPatientActor.MunicipalityName, dbo.NoPatientActor.HealthGroup, dbo.NoPatientActor.NoThanksToTreatment, dbo.NoPatientActor.Fylke, \n";
            _commandLine += "                      dbo.NoPatientActor.OrthoRefund, dbo.NoPatientActor.CountryCode, dbo.NoPatientActor.School_ID, dbo.NoPatientActor.Class, dbo.NoPatientActor.ClassDate,\n";
            _commandLine += "                      dbo.NoPatientActor.PRIVILIXImport, dbo.NoPatientActor.ImportedFromPRIVILIX, dbo.NOPatientActor.SchoolDistrictDescription, dbo.NOPatientActor.SchoolDistrictArea, \n";
            // The seven new columns sit after SchoolDistrictArea and before AcceptsSMSSalesOffers:
            // HasCitizenship, CitizenshipFrom, CitizenshipTo, HasResidencePermit,
            // ResidencePermitType, ResidencePermitFrom and ResidencePermitTo.
            _commandLine += "                      dbo.NOPatientActor.HasCitizenship, dbo.NOPatientActor.CitizenshipFrom, dbo.NOPatientActor.CitizenshipTo, dbo.NOPatientActor.HasResidencePermit, dbo.NOPatientActor.ResidencePermitType, dbo.NOPatientActor.ResidencePermitFrom, dbo.NOPatientActor.ResidencePermitTo, \n";
            _commandLine += "                      dbo.NoPatientActor.AcceptsSMSSalesOffers, lnkInsuranceProviderPatient.InsuranceProvider_ID, lnkInsuranceProviderPatient.StartDate, lnkInsuranceProviderPatient.EndDate, dbo.MainActor.CompanyName AS InsuranceCompany \n";
            _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.NoPatientActor ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID\n";
            _commandLine += "                          LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.lnkInsuranceProviderPatient ON dbo.bPatient.ActorID = dbo.lnkInsuranceProviderPatient.Patient_Id\n";
            _commandLine += "                          LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.MainActor ON dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID = dbo.MainActor.ActorID\n";

             viewObject.CommandLine = _commandLine;
             return viewObject;
        }

        [OpusDB("Patient", 37, OpusAppVer.Opus71, 3049, OpusBuild.Norway, OpusAppVer.Opus71, 3082)]
        public View ViewPatientNo3082()
        {
           View viewObject = new View("Patient", OpusAppVer.Opus71, 3049, "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 17 norwegian fields (91 total)", OpusAppVer.Opus71,
              3082);
          // Overwrites the shared field before appending, as in the earlier steps.
          _commandLine = "";
          _commandLine += " CREATE VIEW dbo.Patient\n";
          _commandLine += "AS\n";
          _commandLine += "SELECT     dbo.bPatient.*, dbo.NoPatientActor.NSBStatus, dbo.NoPatientActor.NSBRullenr, dbo.NoPatientActor.MarriedTo, dbo.NoPatientActor.MarriedDate, \n";
          _commandLine += "                      dbo.NoPatientActor.NTH, dbo.NoPatientActor.SpecialDisease, dbo.NoPatientActor.FreePrescriptionCardDate, dbo.NoPatientActor.FreeCardCheckDate, dbo.NoPatientActor.HandleInsurance, \n";
          _commandLine += "                      dbo.NoPatientActor.MunicipalityName, dbo.NoPatientActor.HealthGroup, dbo.NoPatientActor.NoThanksToTreatment, dbo.NoPatientActor.Fylke, \n";
          _commandLine += "                      dbo.NoPatientActor.OrthoRefund, dbo.NoPatientActor.CountryCode, dbo.NoPatientActor.School_ID, dbo.NoPatientActor.Class, dbo.NoPatientActor.ClassDate,\n";
          _commandLine += "                      dbo.NoPatientActor.PRIVILIXImport, dbo.NoPatientActor.ImportedFromPRIVILIX, dbo.NOPatientActor.SchoolDistrictDescription, dbo.NOPatientActor.SchoolDistrictArea, \n";
          // ParentalResponsibilityType follows ResidencePermitTo; all other columns and joins
          // match the 3049 step.
          _commandLine += "                      dbo.NOPatientActor.HasCitizenship, dbo.NOPatientActor.CitizenshipFrom, dbo.NOPatientActor.CitizenshipTo, dbo.NOPatientActor.HasResidencePermit, dbo.NOPatientActor.ResidencePermitType, dbo.NOPatientActor.ResidencePermitFrom, dbo.NOPatientActor.ResidencePermitTo, dbo.NOPatientActor.ParentalResponsibilityType, \n";
          _commandLine += "                      dbo.NoPatientActor.AcceptsSMSSalesOffers, lnkInsuranceProviderPatient.InsuranceProvider_ID, lnkInsuranceProviderPatient.StartDate, lnkInsuranceProviderPatient.EndDate, dbo.MainActor.CompanyName AS InsuranceCompany \n";
          _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
          _commandLine += "                      dbo.NoPatientActor ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID\n";
          _commandLine += "                          LEFT OUTER JOIN\n";
          _commandLine += "                      dbo.lnkInsuranceProviderPatient ON dbo.bPatient.ActorID = dbo.lnkInsuranceProviderPatient.Patient_Id\n";
          _commandLine += "                          LEFT OUTER JOIN\n";
          _commandLine += "                      dbo.MainActor ON dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID = dbo.MainActor.ActorID\n";

          viewObject.CommandLine = _commandLine;
          return viewObject;
        }

      /// <summary>
      /// Step from build 3082 to 3091; against the 3082 step it adds ReservedFromDataExport after
      /// AcceptsSMSSalesOffers, and the other columns and the three joins select the same data.
      /// </summary>
      [OpusDB("Patient", 37, OpusAppVer.Opus71, 3082, OpusBuild.Norway, OpusAppVer.Opus71, 3091)]
      public View ViewPatientNo3091()
      {
         // Start build 3082 and target build 3091 match the attribute above; the description text
         // is the same as in the 3049 and 3082 steps.
         View viewObject = new View("Patient", OpusAppVer.Opus71, 3082, 
            "[Country: Norway] Joins all of bPatient and NoPatientActor. Adds 17 norwegian fields (91 total)", 
            OpusAppVer.Opus71, 3091);

         // This declares a local string that hides the _commandLine field inside this method, so
         // the field is neither read nor changed here and keeps whatever an earlier method left in
         // it. The verbatim string keeps its line breaks as written and begins with a newline
         // before CREATE VIEW.
         string _commandLine = @"
CREATE VIEW dbo.Patient
AS
SELECT
    dbo.bPatient.*,
    dbo.NoPatientActor.NSBStatus,
    dbo.NoPatientActor.NSBRullenr,
    dbo.NoPatientActor.MarriedTo,
    dbo.NoPatientActor.MarriedDate,
    dbo.NoPatientActor.NTH,
    dbo.NoPatientActor.SpecialDisease,
    dbo.NoPatientActor.FreePrescriptionCardDate,
    dbo.NoPatientActor.FreeCardCheckDate,
    dbo.NoPatientActor.HandleInsurance,
    dbo.NoPatientActor.MunicipalityName,
    dbo.NoPatientActor.HealthGroup,
    dbo.NoPatientActor.NoThanksToTreatment,
    dbo.NoPatientActor.Fylke,
    dbo.NoPatientActor.OrthoRefund,
    dbo.NoPatientActor.CountryCode,
    dbo.NoPatientActor.School_ID,
    dbo.NoPatientActor.Class,
    dbo.NoPatientActor.ClassDate,
    dbo.NoPatientActor.PRIVILIXImport,
    dbo.NoPatientActor.ImportedFromPRIVILIX,
    dbo.NoPatientActor.SchoolDistrictDescription,
    dbo.NoPatientActor.SchoolDistrictArea,
    dbo.NoPatientActor.HasCitizenship,
    dbo.NoPatientActor.CitizenshipFrom,
    dbo.NoPatientActor.CitizenshipTo,
    dbo.NoPatientActor.HasResidencePermit,
    dbo.NoPatientActor.ResidencePermitType,
    dbo.NoPatientActor.ResidencePermitFrom,
    dbo.NoPatientActor.ResidencePermitTo,
    dbo.NoPatientActor.ParentalResponsibilityType,
    dbo.NoPatientActor.AcceptsSMSSalesOffers,
    dbo.NoPatientActor.ReservedFromDataExport,
    dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID,
    dbo.lnkInsuranceProviderPatient.StartDate,
    dbo.lnkInsuranceProviderPatient.EndDate,
    dbo.MainActor.CompanyName AS InsuranceCompany
FROM
    dbo.bPatient
    LEFT OUTER JOIN dbo.NoPatientActor
        ON dbo.bPatient.ActorID = dbo.NoPatientActor.ActorID
    LEFT OUTER JOIN dbo.lnkInsuranceProviderPatient
        ON dbo.bPatient.ActorID = dbo.lnkInsuranceProviderPatient.Patient_Id
    LEFT OUTER JOIN dbo.MainActor
        ON dbo.lnkInsuranceProviderPatient.InsuranceProvider_ID = dbo.MainActor.ActorID
";
         // CommandLine gets the local string, not the field, so the field's content has no effect
         // on this step.
         viewObject.CommandLine = _commandLine;
         return viewObject;
      }


      #endregion
      #region Patient (Finland) ViewBuild

      /// <summary>
      /// Finnish Patient step from Opus60 build 0 to Opus71 build 2683; it builds a view with the
      /// same name as the Norwegian steps, and the attribute tells them apart by OpusBuild.Finland
      /// instead of OpusBuild.Norway. No other method in this class has 2683 as its start build.
      /// </summary>
      [OpusDB("Patient", 39, OpusAppVer.Opus60, 0, OpusBuild.Finland, OpusAppVer.Opus71, 2683)]
      public View ViewPatientFi2683()
      {
         // The description and both version pairs here repeat the attribute, including the start
         // build 0.
         View viewObject = new View("Patient", OpusAppVer.Opus60, 0, "[Country: Finland] Joins bPatient and FiPatientActor. Adds 3 finish fields (70 total)", OpusAppVer.Opus71, 2683);

         // Overwrites the shared field before the appends below, so text left by a Norwegian step
         // cannot leak into this statement.
         _commandLine = "";
         _commandLine += "CREATE VIEW dbo.Patient\n";
         _commandLine += "AS\n";
         // Three FiPatientActor columns follow bPatient.*; as in the Norwegian steps, the LEFT
         // OUTER JOIN keeps patients without a Finnish row, with NULL in these three columns.
         _commandLine += "SELECT     dbo.bPatient.*, dbo.FiPatientActor.SpecialDisease, dbo.FiPatientActor.PatientClass, \n";
         _commandLine += "                      dbo.FiPatientActor.HandleInsurance \n";
         _commandLine += "FROM         dbo.bPatient LEFT OUTER JOIN\n";
         _commandLine += "                      dbo.FiPatientActor ON dbo.bPatient.ActorID = dbo.FiPatientActor.ActorID\n";
         
         viewObject.CommandLine = _commandLine;
         return viewObject;
      }


      #endregion


      #region EmployeeSimple

      /// <summary>
      /// First EmployeeSimple step, from Opus60 build 0 to build 1127 for the General build; the
      /// chain continues through 1236, 1646 and 1856, each start build equal to the previous
      /// target.
      /// </summary>
      [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1127)]
      public View ViewEmployeeSimple1127()
      {
         // The empty description is passed as the fourth constructor argument in each
         // EmployeeSimple step.
         View viewObject = new View("EmployeeSimple", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1127);
         // Assigning with = instead of resetting to empty and appending discards the field's old
         // content the same way.
         _commandLine = "CREATE VIEW dbo.EmployeeSimple\n";
         _commandLine += "AS\n";
         _commandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo , \n";
         _commandLine += " dbo.EmployeeActor.EmployeeID, dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
         _commandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
         _commandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
         _commandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
         _commandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
         _commandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
         _commandLine += " dbo.EmployeeActor.ProviderID\n";
         // INNER JOIN drops any MainActor row with no EmployeeActor row, unlike the LEFT joins of
         // the Patient views, and an ActorID with two EmployeeActor rows would appear twice.
         _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
         _commandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";

         viewObject.CommandLine = _commandLine;
         return viewObject;
      }

      [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus60, 1127, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1236)]
      public View ViewEmployeeSimple1236()
      {
         View viewObject = new View("EmployeeSimple", OpusAppVer.Opus60, 1127, "", OpusAppVer.Opus60, 1236);
         // The first assignment replaces the field's old content before the appends below.
         _commandLine = "CREATE VIEW dbo.EmployeeSimple\n";
         _commandLine += "AS\n";
         _commandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo , \n";
         _commandLine += " dbo.EmployeeActor.EmployeeID, dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
         _commandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
         _commandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
         _commandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
         _commandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
         _commandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
         _commandLine += " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID\n";
         _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
         _commandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";

         viewObject.CommandLine = _commandLine;
         return viewObject;
      }

      /// <summary>
      /// Step from Opus60 build 1236 to Opus62 build 1646; against the 1236 step it removes
      /// EmployeeID from the select list and keeps every other column and the join.
      /// </summary>
      [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus60, 1236, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1646)]
      public View ViewEmployeeSimple1646()
      {
         View viewObject = new View("EmployeeSimple", OpusAppVer.Opus60, 1236, "", OpusAppVer.Opus62, 1646);

         _commandLine = "CREATE VIEW dbo.EmployeeSimple\n";
         _commandLine += "AS\n";
         _commandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo , \n";
         // EmployeeID is no longer selected from this line, so the view from this step has one
         // EmployeeActor column fewer than the 1236 view.
         _commandLine += " dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
         _commandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
         _commandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
         _commandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
         _commandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
         _commandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
         _commandLine += " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID\n";
         _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
         _commandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";

         viewObject.CommandLine = _commandLine;
         return viewObject;

      }

      [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus60, 1646, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1856)]
      public View ViewEmployeeSimple1856()
      {
         View viewObject = new View("EmployeeSimple", OpusAppVer.Opus60, 1646, "", OpusAppVer.Opus71, 1856);

         _commandLine = "CREATE VIEW dbo.EmployeeSimple\n";
         _commandLine += "AS\n";
         // OptionalEmployeeNo is inserted between EmployeeNo and EmployeeType, so the
         // EmployeeActor columns after it each move one position later in the view.
         _commandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo, dbo.EmployeeActor.OptionalEmployeeNo, \n";
         _commandLine += " dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
         _commandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
         _commandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
         _commandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
         _commandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
         _commandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
         _commandLine += " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID \n";
         _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
         _commandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";

         viewObject.CommandLine = _commandLine;
         return viewObject;

      }

       #endregion

   }
}
