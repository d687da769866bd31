/*
 * Builds the SQL Server CREATE VIEW scripts for the Guardian, ClassicPasientWorkerView,
 * ClassicPasientCompanyView, Employee and Booking views. Each definition covers a range of
 * application version and build numbers, and there is one method per definition. Each method
 * creates a View with the view name, a starting version and build, a description and an ending
 * version and build. It then builds the script in the class field _commandLine, stores it in the
 * View's CommandLine and returns the View. Where a view has two methods, the end build of the
 * first is the start build of the second: ClassicPasientWorkerView runs from 1167 to 1500 and then
 * from 1500 to 2941. Every method resets _commandLine to an empty string first, so no text carries
 * over between calls. The field is still shared, so calls on one instance rely on running one at a
 * time.
 */
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {
        /// <summary>
        /// Guardian definition for Opus71 builds 2445 to 2460. MainActor is INNER JOINed to
        /// lnkPatientGuardian on ActorID = Guardian_ID, so an actor with no link row is left out
        /// and an actor appears once per link. An actor linked to two patients yields two rows that
        /// differ in Patient_ID and GuardianType.
        /// </summary>
        [OpusDB("Guardian", 90, OpusAppVer.Opus71, 2445, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2460)]
        public View ViewGuardian2460()
        {
            View ThisView = new View("Guardian", OpusAppVer.Opus71, 2445, "Turns a MainActor into a Guardian (with address) by joining MainActor, Address and lnkPatientGuardian", OpusAppVer.Opus71, 2460);

            _commandLine = "";
            // The spaces before CREATE VIEW are only whitespace. SQL Server still reads CREATE
            // VIEW as the first statement of the batch, which it requires.
            _commandLine += "       CREATE VIEW dbo.Guardian\n";
            _commandLine += "AS\n";
            // SQL Server expands dbo.MainActor.* into the MainActor column list when the view is
            // created. A column added to MainActor later does not appear in the view until the
            // view is recreated.
            _commandLine += "SELECT     dbo.MainActor.*, dbo.lnkPatientGuardian.Patient_ID, dbo.lnkPatientGuardian.GuardianType, dbo.Address.Address1, dbo.Address.Address2, dbo.Address.City, \n";
            _commandLine += "                      dbo.Address.PostalCode, dbo.Address.MunicipalityCode, dbo.Address.AddressDiffer, lnkPatientGuardian.GuardianAccess, lnkPatientGuardian.HasBeenSet\n";
            _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
            _commandLine += "                      dbo.lnkPatientGuardian ON dbo.MainActor.ActorID = dbo.lnkPatientGuardian.Guardian_ID LEFT OUTER JOIN\n";
            // The LEFT OUTER JOIN keeps guardians with no Address row and gives NULL in the six
            // address columns. An actor with several Address rows is returned once per address.
            _commandLine += "                      dbo.Address ON dbo.MainActor.ActorID = dbo.Address.Actor_ID \n";
            _commandLine += "\n";
            // Strings are immutable, so each += above makes a new string. Rebuilding _commandLine
            // in a later call produces new string objects and does not change the one handed over
            // here.
            ThisView.CommandLine = _commandLine;

            return ThisView;
        }

        /// <summary>
        /// Next Guardian definition, for Opus71 builds 2460 to 3096, starting where
        /// ViewGuardian2460 ends. The joins are unchanged. The only change in the select list is
        /// the GuardianSMS column appended after HasBeenSet.
        /// </summary>
        [OpusDB("Guardian", 90, OpusAppVer.Opus71, 2460, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3096)]
        public View ViewGuardian3108()
        {
            View ThisView = new View("Guardian", OpusAppVer.Opus71, 2460, "Turns a MainActor into a Guardian (with address) by joining MainActor, Address and lnkPatientGuardian", OpusAppVer.Opus71, 3096);

            _commandLine = "";
            // Appending the leading spaces separately from CREATE VIEW gives the same text as the
            // single append in ViewGuardian2460.
            _commandLine += "       ";
            _commandLine += "CREATE VIEW dbo.Guardian\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.MainActor.*, dbo.lnkPatientGuardian.Patient_ID, dbo.lnkPatientGuardian.GuardianType, dbo.Address.Address1, dbo.Address.Address2, dbo.Address.City, \n";
            _commandLine += "                      dbo.Address.PostalCode, dbo.Address.MunicipalityCode, dbo.Address.AddressDiffer, lnkPatientGuardian.GuardianAccess, lnkPatientGuardian.HasBeenSet, lnkPatientGuardian.GuardianSMS \n";
            _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
            _commandLine += "                      dbo.lnkPatientGuardian ON dbo.MainActor.ActorID = dbo.lnkPatientGuardian.Guardian_ID LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.Address ON dbo.MainActor.ActorID = dbo.Address.Actor_ID \n";
            _commandLine += "\n";
            ThisView.CommandLine = _commandLine;

            return ThisView;
        }


        /// <summary>
        /// ClassicPasientWorkerView definition from Opus60 build 1167 to Opus62 build 1500. It lays
        /// employees out in a fixed set of columns. Only a few columns come from data: ID, Title,
        /// names, Initials, phones, EMail1, dates, DivNotat, the sex flags, Konto and the address
        /// fields. The rest are constants.
        /// </summary>
        [OpusDB("ClassicPasientWorkerView", 201, OpusAppVer.Opus60, 1167, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public View ClassicPasientWorkerView1500()
        {
            View ThisView = new View("ClassicPasientWorkerView", OpusAppVer.Opus60, 1167, "", OpusAppVer.Opus62,1500);
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.ClassicPasientWorkerView\n";
            _commandLine += "AS\n";
            // A bare NULL column gets SQL Server's default type int, while CAST(NULL as
            // nvarchar(n)) fixes a character type and length. The casts on Title, LastName,
            // FirstName and Initials also cap length and silently truncate: an Initials value of
            // four characters comes out as its first three.
            _commandLine += "SELECT    MainActor.ActorID AS ID, NULL AS BID, NULL AS Code1, NULL AS Code2, NULL AS Code3, CAST(Title as nvarchar(30)) as Title,  CAST(LastName as nvarchar(50)) AS Navn, \n";
            _commandLine += "                      CAST(FirstName as nvarchar(50)) AS Fornavn, CAST(Initials AS nvarchar(3)) AS Initials, 0 AS Private, 0 AS Organization, CAST(NULL as nvarchar(50)) AS OrganizationNo, \n";
            _commandLine += "                      CAST(NULL as nvarchar(15)) AS YrkeArbeidssted, \n";
            // These phone numbers come from PhoneView and are cast to varchar(30). The brackets
            // around Work quote it, because WORK is a T-SQL keyword.
            _commandLine += " CAST(Home as varchar(30))  AS TlfPrivat,  CAST(Mobile as varchar(30))  AS Mobil,  CAST([Work] as varchar(30))  AS TlfArbeid,  CAST(Fax as varchar(30))  AS Fax\n";
            _commandLine += "                     , Email AS EMail1, BirthDate AS FDato, RegDate AS RegDato, \n";
            _commandLine += "                      RevDate AS SisteEndring, \n";
            // The two CASE expressions turn SEX into two flags. SEX = 1 gives Mann 1 and Kvinne 0,
            // SEX = 2 gives Mann 0 and Kvinne 1, and any other value, including NULL, gives 0 in
            // both.
            _commandLine += "                      Notes AS DivNotat, 0 AS P, 0 AS H, 0 AS PasientDod, 0 AS PasientSluttet, CASE SEX WHEN 1 THEN 1 ELSE 0 END AS Mann, \n";
            _commandLine += "                      CASE SEX WHEN 2 THEN 1 ELSE 0 END AS Kvinne, 0 \n";
            _commandLine += "                      AS RecBegrensning, NULL AS KretsID, CAST(NULL as nvarchar(3)) AS Gruppe, CAST(NULL as nvarchar(3)) AS Klasse, NULL AS KlasseDato, NULL AS NSBStatus, NULL \n";
            // Konto is the only column on this stretch taken from data, from
            // MainActor.AccountNumber. FKNr is cast so that it is typed nvarchar(4) rather than
            // int.
            _commandLine += "                      AS NSBRullenr, NULL AS Ektefelle, NULL AS EktefelleFDato, MainActor.AccountNumber AS Konto, 0 AS NTH, CAST(NULL as nvarchar(4)) AS FKNr, \n";
            _commandLine += "                      0 AS SpesPas, NULL AS Refusjon, 0 AS Aktiv, 0 AS Retensjon, 0 AS JType, NULL AS AktivDato, NULL \n";
            _commandLine += "                      AS RetDato, NULL AS AID, NULL AS FriKNr, NULL AS FriKNrDato, NULL AS MappeID, NULL AS Sikringstype1, NULL \n";
            _commandLine += "                      AS Sikringstype2, NULL AS Specialist, NULL AS SendTodanmark, NULL AS Country, NULL AS WaitingListNote, NULL \n";
            _commandLine += "                      AS HandleInsurance,\n";
            _commandLine += "\n";
            _commandLine += "\t\tCAST(NULL as nvarchar(15)) AS PersNr, \n";
            // Address1, Address2 and PostalCode come through the LEFT JOIN to Address, so they are
            // NULL for workers with no Address row. Adr3, Kommune and CountryCode are always NULL
            // here.
            _commandLine += "\t\tAddress1 AS Adr1, Address2 AS Adr2, NULL AS Adr3, PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
            _commandLine += "\t\t0 AS OnskerAnestesi,\n";
            _commandLine += "\t\tCAST(NULL as varchar(5)) AS Eskenr,\n";
            _commandLine += "\t\tNULL AS SMS,\n";
            // CAST(0 as bit) makes VIP a bit column. The plain 0 constants such as OnskerAnestesi
            // are int.
            _commandLine += "\t\tCAST(0 as bit)  AS VIP,\n";
            _commandLine += "\t\n";
            // The -- starts an SQL comment that runs to the end of the line, so the trailing \n is
            // required. Without it, the column text that follows would be swallowed by the
            // comment. The quote at the end lies inside the comment and opens no string literal.
            _commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
            _commandLine += "0 as Regning2,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt1,\n";
            _commandLine += "CAST(NULL as varchar(30))  as F1TlfPrivat,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F1TlfArbeid,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt2,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F2TlfPrivat,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F2TlfArbeid,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS F2Adr1,\n";
            // F2Postnr is the last select item and has no trailing comma because FROM follows. A
            // column added after it needs a comma on this line.
            _commandLine += "NULL as F2Postnr\n";
            _commandLine += "--****************************************************************************************************************************\n";
            // The parentheses group MainActor with EmployeeActor, which does not change the rows
            // of an inner join. Only actors with an EmployeeActor row remain. PhoneView and
            // Address are LEFT JOINed, so workers without matching rows stay with NULLs, and
            // several matching rows in either multiply that worker's rows.
            _commandLine += "FROM         (MainActor \n";
            _commandLine += "INNER JOIN EmployeeActor ON EmployeeActor.ActorID = MainActor.ActorID) \n";
            _commandLine += "LEFT JOIN PhoneView ON MainActor.ActorID = PhoneView.Actor_ID\n";
            _commandLine += "LEFT JOIN Address ON MainActor.ActorID = Address.Actor_ID\n";
            ThisView.CommandLine = _commandLine;


            return ThisView;

        }
 
        /// <summary>
        /// Replaces the 1500 definition for builds 1500 (Opus62) to 2941 (Opus71). The select list
        /// matches it except for the four phone columns, and PhoneView is no longer joined.
        /// </summary>
        [OpusDB("ClassicPasientWorkerView", 201, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2941)]
        public View ClassicPasientWorkerView2941()
        {
            View ThisView = new View("ClassicPasientWorkerView", OpusAppVer.Opus62, 1500, "", OpusAppVer.Opus71, 2941);
            
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.ClassicPasientWorkerView\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT    MainActor.ActorID AS ID, NULL AS BID, NULL AS Code1, NULL AS Code2, NULL AS Code3, CAST(Title as nvarchar(30)) as Title,  CAST(LastName as nvarchar(50)) AS Navn, \n";
            _commandLine += "                      CAST(FirstName as nvarchar(50)) AS Fornavn, CAST(Initials AS nvarchar(3)) AS Initials, 0 AS Private, 0 AS Organization, CAST(NULL as nvarchar(50)) AS OrganizationNo, \n";
            _commandLine += "                      CAST(NULL as nvarchar(15)) AS YrkeArbeidssted, \n";
            // Home, Mobile, [Work] and Fax are now unqualified and uncast. SQL Server resolves
            // each to whichever joined table has that column, and creating the view fails if none
            // or more than one does. Their type is that of the source column rather than
            // varchar(30).
            _commandLine += "                      Home AS TlfPrivat,  Mobile AS Mobil,  [Work] AS TlfArbeid, Fax AS Fax, \n";
            _commandLine += "                      Email AS EMail1, BirthDate AS FDato, RegDate AS RegDato, \n";
            _commandLine += "                      RevDate AS SisteEndring, \n";
            _commandLine += "                      Notes AS DivNotat, 0 AS P, 0 AS H, 0 AS PasientDod, 0 AS PasientSluttet, CASE SEX WHEN 1 THEN 1 ELSE 0 END AS Mann, \n";
            _commandLine += "                      CASE SEX WHEN 2 THEN 1 ELSE 0 END AS Kvinne, 0 \n";
            _commandLine += "                      AS RecBegrensning, NULL AS KretsID, CAST(NULL as nvarchar(3)) AS Gruppe, CAST(NULL as nvarchar(3)) AS Klasse, NULL AS KlasseDato, NULL AS NSBStatus, NULL \n";
            _commandLine += "                      AS NSBRullenr, NULL AS Ektefelle, NULL AS EktefelleFDato, MainActor.AccountNumber AS Konto, 0 AS NTH, CAST(NULL as nvarchar(4)) AS FKNr, \n";
            _commandLine += "                      0 AS SpesPas, NULL AS Refusjon, 0 AS Aktiv, 0 AS Retensjon, 0 AS JType, NULL AS AktivDato, NULL \n";
            _commandLine += "                      AS RetDato, NULL AS AID, NULL AS FriKNr, NULL AS FriKNrDato, NULL AS MappeID, NULL AS Sikringstype1, NULL \n";
            _commandLine += "                      AS Sikringstype2, NULL AS Specialist, NULL AS SendTodanmark, NULL AS Country, NULL AS WaitingListNote, NULL \n";
            _commandLine += "                      AS HandleInsurance,\n";
            _commandLine += "\n";
            _commandLine += "\t\tCAST(NULL as nvarchar(15)) AS PersNr, \n";
            _commandLine += "\t\tAddress1 AS Adr1, Address2 AS Adr2, NULL AS Adr3, PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
            _commandLine += "\t\t0 AS OnskerAnestesi,\n";
            _commandLine += "\t\tCAST(NULL as varchar(5)) AS Eskenr,\n";
            _commandLine += "\t\tNULL AS SMS,\n";
            _commandLine += "\t\tCAST(0 as bit)  AS VIP,\n";
            _commandLine += "\t\n";
            _commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
            _commandLine += "0 as Regning2,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt1,\n";
            _commandLine += "CAST(NULL as varchar(30))  as F1TlfPrivat,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F1TlfArbeid,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt2,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F2TlfPrivat,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F2TlfArbeid,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS F2Adr1,\n";
            _commandLine += "NULL as F2Postnr\n";
            _commandLine += "--****************************************************************************************************************************\n";
            // The joins are the same as in the 1500 definition minus PhoneView. Only actors with
            // an EmployeeActor row are kept, and Address is still optional.
            _commandLine += "FROM         (MainActor \n";
            _commandLine += "INNER JOIN EmployeeActor ON EmployeeActor.ActorID = MainActor.ActorID) \n";
            _commandLine += "LEFT JOIN Address ON MainActor.ActorID = Address.Actor_ID\n";


            ThisView.CommandLine = _commandLine;


            return ThisView;

        }

        /// <summary>
        /// Organization counterpart of ClassicPasientWorkerView for the same version range, with
        /// the same column names in the same order. Rows come from MainActor INNER JOIN
        /// BusinessActor. Navn holds CompanyName, OrganizationNo holds OrgNo and Organization is 1.
        /// Person fields such as Fornavn, Initials and FDato are NULL, and Mann and Kvinne are both
        /// 0.
        /// </summary>
        [OpusDB("ClassicPasientCompanyView", 202, OpusAppVer.Opus60, 1167, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public View ClassicPasientCompanyView1500()
        {
            View ThisView = new View("ClassicPasientCompanyView", OpusAppVer.Opus60, 1167, "", OpusAppVer.Opus62,1500);
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.ClassicPasientCompanyView\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT     MainActor.ActorID AS ID, NULL AS BID, NULL AS Code1, NULL AS Code2, NULL AS Code3,  CAST(NULL as nvarchar(30)) as  Title,\n";
            // CompanyName and OrgNo are cast to the lengths the worker view uses for Navn and
            // OrganizationNo. Name values longer than 50 characters are truncated.
            _commandLine += "                      CAST(MainActor.CompanyName as nvarchar(50)) AS Navn, CAST(NULL as nvarchar(50)) AS Fornavn, CAST(NULL AS nvarchar(3)) AS Initials,0 AS Private, 1 AS Organization, CAST(MainActor.OrgNo as nvarchar(50)) AS OrganizationNo, \n";
            _commandLine += "                      CAST(NULL as nvarchar(15))  AS YrkeArbeidssted, \n";
            // As in the worker view of this range, the phone numbers come from PhoneView,
            // qualified by table and cast to varchar(30).
            _commandLine += "                      CAST(PhoneView.Home as varchar(30))  AS TlfPrivat,  CAST(PhoneView.Mobile as varchar(30))  AS Mobil,  CAST(PhoneView.[Work] as varchar(30))  AS TlfArbeid,  CAST(PhoneView.Fax as varchar(30))  AS Fax, EMail AS EMail1, \n";
            _commandLine += "                      NULL AS FDato, MainActor.RegDate AS RegDato, MainActor.RevDate AS SisteEndring, \n";
            _commandLine += "                      MainActor.Notes AS DivNotat, 0 \n";
            _commandLine += "                      AS P, 0 AS H, 0 AS PasientDod, 0 AS PasientSluttet, 0 AS Mann, 0 AS Kvinne, 0 AS RecBegrensning, NULL AS KretsID, CAST(NULL as nvarchar(3)) AS Gruppe, CAST(NULL as nvarchar(3)) AS Klasse, NULL AS KlasseDato, NULL \n";
            _commandLine += "                      AS NSBStatus, NULL AS NSBRullenr, NULL AS Ektefelle, NULL AS EktefelleFDato, MainActor.AccountNumber AS Konto, 0 AS NTH, CAST(NULL as nvarchar(4)) AS FKNr, \n";
            _commandLine += "                      0 AS SpesPas,  NULL AS Refusjon, 0 AS Aktiv, 0 AS Retensjon, 0 \n";
            _commandLine += "                      AS JType, NULL AS AktivDato, NULL AS RetDato, NULL AS AID, NULL AS FriKNr, NULL AS FriKNrDato, NULL AS MappeID, NULL \n";
            _commandLine += "                      AS Sikringstype1, NULL AS Sikringstype2, NULL AS Specialist, NULL AS SendTodanmark, NULL AS Country, NULL \n";
            _commandLine += "                      AS WaitingListNote, NULL AS HandleInsurance,\n";
            _commandLine += "\n";
            _commandLine += "\t\tCAST(NULL as nvarchar(15)) AS PersNr, \n";
            _commandLine += "\t\t Address1 AS Adr1, Address2 AS Adr2, NULL AS Adr3, PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
            _commandLine += "\t\t0 AS OnskerAnestesi,\n";
            _commandLine += "\t\tCAST(NULL as varchar(5)) AS Eskenr,\n";
            // The AS keyword is optional for a column alias in T-SQL, so this column is still
            // named SMS.
            _commandLine += "\t\tNULL SMS,\n";
            _commandLine += "\t\tCAST(0 as bit) AS VIP,\n";
            _commandLine += "\n";
            _commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
            _commandLine += "0 as Regning2,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt1,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F1TlfPrivat,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F1TlfArbeid,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt2,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F2TlfPrivat,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F2TlfArbeid,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS F2Adr1,\n";
            _commandLine += "NULL as F2Postnr\n";
            _commandLine += "--****************************************************************************************************************************\n";
            _commandLine += "\t\t\n";
            // Only actors with a BusinessActor row are kept. Missing phone or address rows give
            // NULLs through the two LEFT JOINs, and several matching rows repeat the company.
            _commandLine += "FROM MainActor \n";
            _commandLine += "INNER JOIN BusinessActor ON MainActor.ActorID = BusinessActor.ActorID\n";
            _commandLine += "LEFT JOIN PhoneView ON MainActor.ActorID = PhoneView.Actor_ID\n";
            _commandLine += "LEFT JOIN Address ON MainActor.ActorID = Address.Actor_ID\n";

            ThisView.CommandLine = _commandLine;


            return ThisView;
        }

        /// <summary>
        /// Replaces the 1500 company definition for builds 1500 to 2941 with the same change as the
        /// worker view. PhoneView is dropped and the phone columns are read unqualified and uncast.
        /// </summary>
        [OpusDB("ClassicPasientCompanyView", 202, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2941)]
        public View ClassicPasientCompanyView2941()
        {
            View ThisView = new View("ClassicPasientCompanyView", OpusAppVer.Opus62, 1500, "", OpusAppVer.Opus71, 2941);

            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.ClassicPasientCompanyView\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT     MainActor.ActorID AS ID, NULL AS BID, NULL AS Code1, NULL AS Code2, NULL AS Code3,  CAST(NULL as nvarchar(30)) as  Title,\n";
            _commandLine += "                      CAST(MainActor.CompanyName as nvarchar(50)) AS Navn, CAST(NULL as nvarchar(50)) AS Fornavn, CAST(NULL AS nvarchar(3)) AS Initials,0 AS Private, 1 AS Organization, CAST(MainActor.OrgNo as nvarchar(50)) AS OrganizationNo, \n";
            _commandLine += "                      CAST(NULL as nvarchar(15))  AS YrkeArbeidssted, \n";
            // The unqualified Home, Mobile, [Work] and Fax must each exist in exactly one of
            // MainActor, BusinessActor or Address for CREATE VIEW to succeed.
            _commandLine += "                      Home AS TlfPrivat, Mobile AS Mobil, [Work] AS TlfArbeid, Fax AS Fax, EMail AS EMail1, \n";
            _commandLine += "                      NULL AS FDato, MainActor.RegDate AS RegDato, MainActor.RevDate AS SisteEndring, \n";
            _commandLine += "                      MainActor.Notes AS DivNotat, 0 \n";
            _commandLine += "                      AS P, 0 AS H, 0 AS PasientDod, 0 AS PasientSluttet, 0 AS Mann, 0 AS Kvinne, 0 AS RecBegrensning, NULL AS KretsID, CAST(NULL as nvarchar(3)) AS Gruppe, CAST(NULL as nvarchar(3)) AS Klasse, NULL AS KlasseDato, NULL \n";
            _commandLine += "                      AS NSBStatus, NULL AS NSBRullenr, NULL AS Ektefelle, NULL AS EktefelleFDato, MainActor.AccountNumber AS Konto, 0 AS NTH, CAST(NULL as nvarchar(4)) AS FKNr, \n";
            _commandLine += "                      0 AS SpesPas,  NULL AS Refusjon, 0 AS Aktiv, 0 AS Retensjon, 0 \n";
            _commandLine += "                      AS JType, NULL AS AktivDato, NULL AS RetDato, NULL AS AID, NULL AS FriKNr, NULL AS FriKNrDato, NULL AS MappeID, NULL \n";
            _commandLine += "                      AS Sikringstype1, NULL AS Sikringstype2, NULL AS Specialist, NULL AS SendTodanmark, NULL AS Country, NULL \n";
            _commandLine += "                      AS WaitingListNote, NULL AS HandleInsurance,\n";
            _commandLine += "\n";
            _commandLine += "\t\tCAST(NULL as nvarchar(15)) AS PersNr, \n";
            _commandLine += "\t\t Address1 AS Adr1, Address2 AS Adr2, NULL AS Adr3, PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
            _commandLine += "\t\t0 AS OnskerAnestesi,\n";
            _commandLine += "\t\tCAST(NULL as varchar(5)) AS Eskenr,\n";
            _commandLine += "\t\tNULL SMS,\n";
            _commandLine += "\t\tCAST(0 as bit) AS VIP,\n";
            _commandLine += "\n";
            _commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
            _commandLine += "0 as Regning2,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt1,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F1TlfPrivat,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F1TlfArbeid,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt2,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F2TlfPrivat,\n";
            _commandLine += "CAST(NULL as varchar(30)) as F2TlfArbeid,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS F2Adr1,\n";
            _commandLine += "NULL as F2Postnr\n";
            _commandLine += "--****************************************************************************************************************************\n";
            _commandLine += "\t\t\n";
            _commandLine += "FROM MainActor \n";
            _commandLine += "INNER JOIN BusinessActor ON MainActor.ActorID = BusinessActor.ActorID\n";
            _commandLine += "LEFT JOIN Address ON MainActor.ActorID = Address.Actor_ID\n";

            ThisView.CommandLine = _commandLine;


            return ThisView;
        }

        /// <summary>
        /// Employee definition from Opus60 build 0 to Opus62 build 1500. It adds four phone numbers
        /// and the address to EmployeeSimple rows.
        /// </summary>
        [OpusDB("Employee", 33, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public View ViewEmployee1500()
        {
            View ThisView = new View("Employee", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);

            _commandLine = "";
            _commandLine += " CREATE VIEW dbo.Employee\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     EmployeeSimple.*, \n";
            // Phone is joined four times under the aliases H, W, F and M. Each alias's
            // DisplayedNumber fills one column.
            _commandLine += " H.DisplayedNumber as Home, W.DisplayedNumber as [Work], F.DisplayedNumber as Fax,  M.DisplayedNumber as Mobile,AddressView.Address1, \n";
            _commandLine += " AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, AddressView.AddressDiffer \n";
            _commandLine += "FROM ((((EmployeeSimple LEFT JOIN\n";
            // The PhoneType_ID test sits in the ON clause, not in WHERE, so an employee lacking
            // that type keeps the row with NULL in its column. The values map 2 to Home, 1 to
            // Work, 3 to Fax and 4 to Mobile. An employee with only a type 4 row gets Mobile
            // filled and the other three NULL. Two rows of one type duplicate the employee.
            _commandLine += "   Phone H ON EmployeeSimple.ActorID = H.Actor_ID AND H.PhoneType_ID = 2) LEFT JOIN\n";
            _commandLine += "   Phone W ON EmployeeSimple.ActorID = W.Actor_ID AND W.PhoneType_ID = 1) LEFT JOIN\n";
            _commandLine += "   Phone F ON EmployeeSimple.ActorID = F.Actor_ID AND F.PhoneType_ID = 3) LEFT JOIN\n";
            _commandLine += "   Phone M ON EmployeeSimple.ActorID = M.Actor_ID AND M.PhoneType_ID = 4)\n";
            _commandLine += "LEFT OUTER JOIN\n";
            // The LEFT OUTER JOIN keeps employees with no Address row. AddressView is only a table
            // alias for Address here.
            _commandLine += " Address AddressView ON EmployeeSimple.ActorID = AddressView.Actor_ID\n";

            ThisView.CommandLine = _commandLine;

            return ThisView;

        }

        /// <summary>
        /// Booking definition up to Opus62 build 1505. BaseBookingObject is INNER JOINed to
        /// BookingObject on BaseBookingID = BookingID, so only bookings with a row in both tables
        /// appear. Shared fields come from BaseBookingObject and per-booking fields from
        /// BookingObject.
        /// </summary>
        [OpusDB("Booking", 310, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1505)]
        public View Booking1505()
        {
            View ThisView = new View("Booking", OpusAppVer.Opus60, 4, "", OpusAppVer.Opus62, 1505);

            _commandLine = "";
            _commandLine += "           \n";
            _commandLine += "CREATE VIEW dbo.Booking\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.BookingObject.BookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingObject.OriginalBookingID, \n";
            _commandLine += "                      dbo.BookingObject.Actor_ID, dbo.BookingObject.RespEmployee_ID, dbo.BookingObject.Recall_GUID, dbo.BookingObject.RecallBatch_GUID, \n";
            // [End] is bracketed because END is a T-SQL keyword.
            _commandLine += "                      dbo.BookingObject.Resource_ID, dbo.BookingObject.Start, dbo.BookingObject.[End], dbo.BookingObject.Status, dbo.BookingObject.SetToBeCalled, \n";
            _commandLine += "                      dbo.BookingObject.Called, dbo.BookingObject.AnnouncedDidNotTurnedUp,  dbo.BookingObject.QuickCallSystem, dbo.BookingObject.PatientHasArrived \n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";

            ThisView.CommandLine = _commandLine;

            return ThisView;

        }

        /// <summary>
        /// Booking definition for Opus62 builds 1505 to 1526, starting where Booking1505 ends. It
        /// is the same join and select list with DeliveryMessageType from BookingObject appended.
        /// </summary>
        [OpusDB("Booking", 310, OpusAppVer.Opus62, 1505, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1526)]
        public View Booking1526()
        {
            View ThisView = new View("Booking", OpusAppVer.Opus62, 1505, "", OpusAppVer.Opus62, 1526);

            _commandLine = "";
            _commandLine += "           \n";
            _commandLine += "CREATE VIEW dbo.Booking\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.BookingObject.BookingID, dbo.BaseBookingObject.TS_Booking, dbo.BaseBookingObject.Business_ID, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingDuration_ID, dbo.BaseBookingObject.Meeting_ID, dbo.BaseBookingObject.BookingCategory_GUID, \n";
            _commandLine += "                      dbo.BaseBookingObject.RegByUser_ID, dbo.BaseBookingObject.RegDate, dbo.BaseBookingObject.RevDate, dbo.BaseBookingObject.Duration, \n";
            _commandLine += "                      dbo.BaseBookingObject.AllDayEvent, dbo.BaseBookingObject.IsRecurring, dbo.BaseBookingObject.Description, \n";
            _commandLine += "                      dbo.BaseBookingObject.BookingCode, dbo.BaseBookingObject.Busy, dbo.BaseBookingObject.Private, dbo.BookingObject.OriginalBookingID, \n";
            _commandLine += "                      dbo.BookingObject.Actor_ID, dbo.BookingObject.RespEmployee_ID, dbo.BookingObject.Recall_GUID, dbo.BookingObject.RecallBatch_GUID, \n";
            _commandLine += "                      dbo.BookingObject.Resource_ID, dbo.BookingObject.Start, dbo.BookingObject.[End], dbo.BookingObject.Status, dbo.BookingObject.SetToBeCalled, \n";
            // The comma after PatientHasArrived is needed here, because DeliveryMessageType
            // follows as the new last column.
            _commandLine += "                      dbo.BookingObject.Called, dbo.BookingObject.AnnouncedDidNotTurnedUp,  dbo.BookingObject.QuickCallSystem, dbo.BookingObject.PatientHasArrived, \n";
            _commandLine += "                      dbo.BookingObject.DeliveryMessageType\n";
            _commandLine += "FROM         dbo.BaseBookingObject INNER JOIN\n";
            _commandLine += "                      dbo.BookingObject ON dbo.BaseBookingObject.BaseBookingID = dbo.BookingObject.BookingID\n";

            ThisView.CommandLine = _commandLine;

            return ThisView;
        }

    }

}
