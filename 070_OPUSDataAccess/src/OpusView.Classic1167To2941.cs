/*
 * Builds SQL Server CREATE VIEW scripts and wraps each one in a View object that carries a name,
 * version data and a description. One view pairs prices with price lists; the other three give
 * employees, patients and business customers the same named columns in the same order. The Sweden,
 * Norway and Denmark builds differ only in which columns come from real data and which are NULL.
 * Each method first clears the shared _commandLine field, appends the script line by line and then
 * copies the text into View.CommandLine, so its output does not depend on earlier calls.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {
        #region			PriceListWithPriceView

        /// <summary>
        /// DBManager-function that returns or creates view PriceListWithPriceView. 
        /// </summary>
        /// <returns>A view instance</returns>
        [OpusDB("PriceListWithPriceView", 105, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1343)]
        public View PriceListWithPriceView1343()
        {
            // The constructor arguments repeat the values in the OpusDB attribute above. Keep the
            // two in step when the name or a version changes.
            View _function = new View("PriceListWithPriceView", OpusAppVer.Opus60, 0, "Returns every Pricelist with every Price in the database.", OpusAppVer.Opus60,
                        1343);
            // _commandLine is a field shared by every method in the class. Clearing it first stops
            // text left over from a previous view from being prefixed to this script.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.PriceListWithPriceView\n";
            _commandLine += "AS\n";
            // SQL Server only accepts ORDER BY inside a view when TOP is also present. TOP 100
            // PERCENT keeps every row so that the ORDER BY at the end of the script is allowed.
            _commandLine += "SELECT TOP 100 PERCENT dbo.Price.PriceGUID, dbo.Price.TS_Price, dbo.Price.Business_ID, dbo.Price.Enterprise_ID, dbo.Price.VAT_ID, \n";
            _commandLine += "                      dbo.Price.PriceGroup_ID, dbo.Price.ValidSurfaces, dbo.Price.ValidQuantities, dbo.Price.PriceName, dbo.Price.PriceCode, dbo.Price.Description, \n";
            _commandLine += "                \tdbo.PriceList.Active, dbo.PriceList.DefaultList, \n";
            _commandLine += "\t\t\tdbo.PriceList.PriceListGUID, dbo.PriceList.Name AS PriceListName, dbo.PriceList.Type\n";
            // The CROSS JOIN pairs every Price with every PriceList, and the WHERE then keeps only
            // list rows whose Type is 1. For example, two type-1 lists and ten prices give twenty
            // rows, while lists of any other type add nothing.
            _commandLine += "FROM         dbo.PriceList CROSS JOIN\n";
            _commandLine += "                      dbo.Price WHERE PriceList.Type = 1\n";
            _commandLine += "ORDER BY dbo.PriceList.PriceListGUID\n";
            _function.CommandLine = _commandLine;
            return _function;
        }

        #endregion

        #region ClassicPasientWorkerView

        /// <summary>
        /// DBManager-function that returns or creates view ClassicPasientWorkerView. 
        /// </summary>
        /// <returns>A view instance</returns>
        [OpusDB("ClassicPasientWorkerView", 201, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1167)]
        public View ClassicPasientWorkerView1167()
        {
            // The empty description string is passed as is. This version carries 1167 in its last
            // argument, the same as its OpusDB attribute.
            View _function = new View("ClassicPasientWorkerView", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60,
                                       1167);

            // This resets the shared script field before the text is appended, as in every method
            // here.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.ClassicPasientWorkerView\n";
            _commandLine += "AS\n";
            // Many columns are constant NULLs or zeros wrapped in CAST. That gives them the same
            // names, and where cast the same types, as the patient and business views, whose
            // column order this select follows.
            _commandLine += "SELECT    MainActor.ActorID AS ID, NULL AS BID, NULL AS Code1, NULL AS Code2, NULL AS Code3, CAST(Title as nvarchar(30)) as Title,  CAST(LastName as nvarchar(50)) AS Navn, \n";
            _commandLine += "                      CAST(FirstName as nvarchar(50)) AS Fornavn, CAST(Initials AS nvarchar(3)) AS Initials, 0 AS Private, 0 AS Organization, CAST(NULL as nvarchar(50)) AS OrganizationNo, \n";
            _commandLine += "                      CAST(NULL as nvarchar(15)) AS YrkeArbeidssted, Home AS TlfPrivat, Mobile AS Mobil, \n";
            _commandLine += "                      [Work] AS TlfArbeid, Fax, Email AS EMail1, BirthDate AS FDato, RegDate AS RegDato, \n";
            _commandLine += "                      RevDate AS SisteEndring, \n";
            // SEX 1 yields Mann = 1 and Kvinne = 0, and SEX 2 yields the reverse. Any other value,
            // including NULL, leaves both flags at 0.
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
            _commandLine += "\t\tNULL AS Eskenr,\n";
            _commandLine += "\t\tNULL AS SMS,\n";
            _commandLine += "\t\t0 AS VIP,\n";
            _commandLine += "\t\n";
            // T-SQL comments starting with -- run to the end of the line. This marker and its
            // closing line both end in \n, so the column that follows is not swallowed by the
            // comment.
            _commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
            // Employees have no guardians, so Regning2 and all the guardian columns are constants.
            // The NULL name columns are cast to nvarchar(40).
            _commandLine += "0 as Regning2,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt1,\n";
            _commandLine += "NULL as F1TlfPrivat,\n";
            _commandLine += "NULL as F1TlfArbeid,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS Foresatt2,\n";
            _commandLine += "NULL as F2TlfPrivat,\n";
            _commandLine += "NULL as F2TlfArbeid,\n";
            _commandLine += "CAST(NULL as nvarchar(40)) AS F2Adr1,\n";
            _commandLine += "NULL as F2Postnr\n";
            _commandLine += "--****************************************************************************************************************************\n";
            // The INNER JOIN keeps only MainActor rows that have an EmployeeActor row. The LEFT
            // JOINs to PhoneView and Address keep employees with no phone or address and give NULL
            // for those columns. An actor with several matching phone or address rows shows up
            // once per match.
            _commandLine += "FROM         (MainActor \n";
            _commandLine += "INNER JOIN EmployeeActor ON EmployeeActor.ActorID = MainActor.ActorID) \n";
            _commandLine += "LEFT JOIN PhoneView ON MainActor.ActorID = PhoneView.Actor_ID\n";
            _commandLine += "LEFT JOIN Address ON MainActor.ActorID = Address.Actor_ID\n";

            // The finished script is handed to the View here. The method does not run it; it only
            // returns the View.
            _function.CommandLine = _commandLine;
            return _function;
        }
        #endregion

        #region ClassicPasientView


        /// <summary>
        /// DBManager-funcion that returns or creates view ClassicPasientView. 
        /// </summary>
        /// <returns>A view instance</returns>
        [OpusDB("ClassicPasientView", 200, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1167)]
        public View ClassicPasientView1167()
        {
            // This version is registered under the same view name and number as
            // ClassicPasientView2941. The two differ in the fourth and last constructor arguments
            // and in the attribute's second version.
            View _function = new View("ClassicPasientView", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60,
                                        1167);

            // Each variable holds a whole "expression AS alias" fragment, not just a column name.
            // The defaults make every one of these columns NULL, and any build not handled by the
            // switch keeps them, OpusBuild.General included.
            var kuddeDatoNamn = "NULL as KlasseDato";
            var kretsIDnamn = "NULL as KretsID";
            var klassnamn = "NULL AS Klasse";
            var nsbRullenr = "NULL AS NSBRullenr";
            var nsbStatus = "NULL as NSBStatus";
            var nthStatus = "NULL as NTH";
            var halsoGruppen = "NULL AS Gruppe";

            // The build is read once, while the script is generated, so the chosen columns become
            // fixed text in the view. Switching builds later does not change an existing view
            // until it is created again.
            switch (DB.CurrentBuild)
            {
                // Norway and InternalNorway map all seven columns to real Patient data.
                case OpusBuild.Norway:
                    kuddeDatoNamn = "ClassDate as KlasseDato";
                    kretsIDnamn = "School_ID as KretsID";
                    klassnamn = "Class AS Klasse";
                    nsbRullenr = "NSBRullenr AS NSBRullenr";
                    nsbStatus = "NSBStatus as NSBStatus";
                    nthStatus = "NTH as NTH";
                    halsoGruppen = "HealthGroup AS Gruppe";
                    break;
                case OpusBuild.InternalNorway:
                    kuddeDatoNamn = "ClassDate as KlasseDato";
                    kretsIDnamn = "School_ID as KretsID";
                    klassnamn = "Class AS Klasse";
                    nsbRullenr = "NSBRullenr AS NSBRullenr";
                    nsbStatus = "NSBStatus as NSBStatus";
                    nthStatus = "NTH as NTH";
                    halsoGruppen = "HealthGroup AS Gruppe";
                    break;
                // Sweden and InternalSweden read School_ID, Class and HealthGroup. The class date
                // and the NSB and NTH columns stay NULL.
                case OpusBuild.Sweden:
                    kuddeDatoNamn = "NULL as KlasseDato";
                    kretsIDnamn = "School_ID as KretsID";
                    klassnamn = "Class AS Klasse";
                    nsbRullenr = "NULL AS NSBRullenr";
                    nsbStatus = "NULL as NSBStatus";
                    nthStatus = "NULL as NTH";
                    halsoGruppen = "HealthGroup AS Gruppe";
                    break;
                case OpusBuild.InternalSweden:
                    kuddeDatoNamn = "NULL as KlasseDato";
                    kretsIDnamn = "School_ID as KretsID";
                    klassnamn = "Class AS Klasse";
                    nsbRullenr = "NULL AS NSBRullenr";
                    nsbStatus = "NULL as NSBStatus";
                    nthStatus = "NULL as NTH";
                    halsoGruppen = "HealthGroup AS Gruppe";
                    break;
                // Denmark reads only HealthGroup and leaves the other six columns NULL, the same
                // as the defaults.
                case OpusBuild.Denmark:
                    kuddeDatoNamn = "Null as KlasseDato";
                    kretsIDnamn = "Null as KretsID";
                    klassnamn = "Null AS Klasse";
                    nsbRullenr = "NULL AS NSBRullenr";
                    nsbStatus = "NULL as NSBStatus";
                    nthStatus = "NULL as NTH";
                    halsoGruppen = "HealthGroup AS Gruppe";
                    break;
            }

            // This resets the shared script field before appending, so the build-dependent
            // fragments are the only varying text.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.ClassicPasientView\n";
            _commandLine += "AS\n";
            // RespEmployee_ID is exposed as BID and CustomerNo as Code1. The employee view fills
            // both slots with NULL.
            _commandLine += "SELECT     Patient.ActorID AS ID, RespEmployee_ID AS BID, CustomerNo AS Code1, NULL AS Code2, NULL AS Code3, Patient.Title, Patient.LastName AS Navn, \n";
            _commandLine += "                      Patient.FirstName AS Fornavn,CAST(Patient.Initials AS nvarchar(3)) AS Initials, 0 AS Private, 0 AS Organization, CAST(NULL as nvarchar(50)) AS OrganizationNo, \n";
            _commandLine += "\t                   Patient.Profession AS YrkeArbeidssted, Patient.Home AS TlfPrivat, Patient.Mobile AS Mobil, \n";
            _commandLine += "                      Patient.[Work] AS TlfArbeid, Patient.Fax, Patient.EMail AS EMail1, Patient.BirthDate AS FDato, Patient.RegDate AS RegDato, \n";
            _commandLine += "                      Patient.RevDate AS SisteEndring, \n";
            // PasientDod and PasientSluttet turn a date into a 0/1 flag. Any non-NULL RegDeceased
            // or RegQuitted gives 1, and NULL gives 0.
            _commandLine += "                      Patient.Notes AS DivNotat, Patient.HaveNBActor AS P, NBHealth AS H, CASE WHEN RegDeceased IS NULL THEN 0 ELSE 1 END AS PasientDod, \n";
            _commandLine += "                      CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END AS PasientSluttet, CASE Patient.SEX WHEN 1 THEN 1 ELSE 0 END AS Mann, \n";
            _commandLine += "                      CASE Patient.SEX WHEN 2 THEN 1 ELSE 0 END AS Kvinne, \n";
            _commandLine += "\t\t               NULL AS RecBegrensning, \n";
            // The fragments are spliced in the fixed order KretsID, Gruppe, Klasse, KlasseDato,
            // NSBStatus, NSBRullenr. That order must match the literal columns in the employee and
            // business views. Because each fragment carries its own alias, a replacement string
            // without "AS name" would lose the column name.
            _commandLine += "                      " + kretsIDnamn        + ", " + halsoGruppen      + ", " + klassnamn            + ", " + kuddeDatoNamn   + ", " + nsbStatus   + ", " + nsbRullenr        + ", NULL  AS Ektefelle,\n";
            _commandLine += "                      NULL AS EktefelleFDato, Patient.AccountNumber AS Konto,\n";
            // NTH sits between Konto and FKNr, which is where the other views place their constant
            // NTH.
            _commandLine += "\t\t               " + nthStatus + ", CAST(Patient.SocialSecurityOfficeNo as nvarchar(4)) AS FKNr, 0 AS SpesPas, NULL AS Refusjon, \n";
            _commandLine += "                      0 AS Aktiv, 0 AS Retensjon, 0 AS JType, NULL AS AktivDato, NULL AS RetDato, NULL AS AID, NULL AS FriKNr, NULL \n";
            _commandLine += "                      AS FriKNrDato, NULL AS MappeID, NULL AS Sikringstype1, NULL AS Sikringstype2, NULL AS Specialist, \n";
            _commandLine += "                      0 AS SendTodanmark, NULL AS Country, NULL AS WaitingListNote,NULL AS HandleInsurance, \n";
            _commandLine += "\n";
            // Only the last five characters of PersonalNo are exposed. Example: an 11-character
            // number yields its final 5, and a value shorter than 5 characters is returned whole.
            _commandLine += "\t\tRIGHT(CAST(Patient.PersonalNo as nvarchar(15)), 5) AS PersNr, \n";
            // Address fields come straight from Patient. Adr3, Kommune and CountryCode are always
            // NULL.
            _commandLine += "\t\t Patient.Address1 AS Adr1,  Patient.Address2 AS Adr2, NULL AS Adr3,  Patient.PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
            _commandLine += "\t\tAnaesthesiaWanted AS OnskerAnestesi,\n";
            _commandLine += "\t\tBoxNo AS Eskenr,\n";
            _commandLine += "\t\tSMS,\n";
            _commandLine += "\t\tProtected AS VIP,\n";
            _commandLine += "\n";
            _commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
            // Regning2 is 1 only when EconomicResp_ID is neither NULL nor 0. The isnull turns a
            // NULL ID into 0, so both cases give 0.
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 then 1 else 0 end as Regning2,\n";
            _commandLine += "-- Finns inte EconomicResp_ID: så hanteras guardian1 som foresatte1 och guardian2 som foresatte2\n";
            _commandLine += "-- Om EconomicResp_ID finns: hanteras som foresatte2 i classic oavsett om det i Rome är guardian1 eller 2 \n";
            _commandLine += "-- Om EconomicResp_ID finns: den som inte är EconomicResp_ID hanteras såklart då som foresatte1...\n";
            // When EconomicResp_ID equals g1's ActorID, the two guardians swap slots. Guardian 2
            // is reported as Foresatt1 and guardian 1 as Foresatt2, together with F2Adr1 and
            // F2Postnr. Otherwise g1 fills slot 1 and g2 fills slot 2. Under SQL Server's default
            // null-concatenation setting, FirstName+' ' is NULL when FirstName is NULL, so 'A' and
            // 'B' give 'A B', a NULL first name gives 'B', and a missing guardian gives an empty
            // string rather than NULL.
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then isnull(g2.FirstName+' ','')+isnull(g2.LastName,'') else isnull(g1.FirstName+' ','')+isnull(g1.LastName,'') end as Foresatt1,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then g2.Home else g1.Home end as F1TlfPrivat,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then g2.[Work] else g1.[Work] end as F1TlfArbeid,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then isnull(g1.FirstName+' ','')+isnull(g1.LastName,'') else isnull(g2.FirstName+' ','')+isnull(g2.LastName,'') end as Foresatt2,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then g1.Home else g2.Home end as F2TlfPrivat,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then g1.[Work] else g2.[Work] end as F2TlfArbeid,\n";
            // Only the second guardian slot gets an address and postal code. Slot 1 exposes just a
            // name and two phone numbers.
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then g1.Address1 else g2.Address1 end as F2Adr1,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then g1.PostalCode else g2.PostalCode end as F2Postnr\n";
            _commandLine += "--****************************************************************************************************************************\n";
            _commandLine += "FROM Patient \n";
            // Both joins are LEFT, so a patient with no guardian row still appears with empty
            // guardian fields. Two guardian rows of the same type for one patient would repeat
            // that patient's row.
            _commandLine += "left join guardian as g1 on patient.actorid = g1.patient_ID and g1.guardiantype = 1\n";
            _commandLine += "left join guardian as g2 on patient.actorid = g2.patient_ID and g2.guardiantype = 2\t\n";

            _function.CommandLine = _commandLine;
            
            return _function;
        }

        /// <summary>
        /// DBManager-function that returns or creates view ClassicPasientView for all builds. 
        /// </summary>
        /// <returns>a View instance</returns>
        [OpusDB("ClassicPasientView", 200, OpusAppVer.Opus60, 1167, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2941)]
        public View ClassicPasientView2941()
        {
            // This version has the same columns as ClassicPasientView1167, but most phone fields
            // and Eskenr are cast to varchar and VIP to bit. The same casts are applied to the
            // matching columns in ClassicPasientFirmView2941.
            View _function = new View("ClassicPasientView", OpusAppVer.Opus60, 1167, "Feeds basic patient information to Pasient-view. Preserved for backwards compatibility", OpusAppVer.Opus71,
                                        2941);

            // These are the same all-NULL defaults as in version 1167. Builds not handled by the
            // switch keep them.
            var kuddeDatoNamn = "NULL as KlasseDato";
            var kretsIDnamn = "NULL as KretsID";
            var klassnamn = "NULL AS Klasse";
            var nsbRullenr = "NULL AS NSBRullenr";
            var nsbStatus = "NULL as NSBStatus";
            var nthStatus = "NULL as NTH";
            var halsoGruppen = "NULL AS Gruppe";

            // The build mapping is identical to version 1167. A change made in one method has to
            // be repeated in the other to keep the two versions consistent.
            switch (DB.CurrentBuild)
            {
                case OpusBuild.Norway:
                    kuddeDatoNamn = "ClassDate as KlasseDato";
                    kretsIDnamn = "School_ID as KretsID";
                    klassnamn = "Class AS Klasse";
                    nsbRullenr = "NSBRullenr AS NSBRullenr";
                    nsbStatus = "NSBStatus as NSBStatus";
                    nthStatus = "NTH as NTH";
                    halsoGruppen = "HealthGroup AS Gruppe";
                    break;
                case OpusBuild.InternalNorway:
                    kuddeDatoNamn = "ClassDate as KlasseDato";
                    kretsIDnamn = "School_ID as KretsID";
                    klassnamn = "Class AS Klasse";
                    nsbRullenr = "NSBRullenr AS NSBRullenr";
                    nsbStatus = "NSBStatus as NSBStatus";
                    nthStatus = "NTH as NTH";
                    halsoGruppen = "HealthGroup AS Gruppe";
                    break;
                case OpusBuild.Sweden:
                    kuddeDatoNamn = "NULL as KlasseDato";
                    kretsIDnamn = "School_ID as KretsID";
                    klassnamn = "Class AS Klasse";
                    nsbRullenr = "NULL AS NSBRullenr";
                    nsbStatus = "NULL as NSBStatus";
                    nthStatus = "NULL as NTH";
                    halsoGruppen = "HealthGroup AS Gruppe";
                    break;
                case OpusBuild.InternalSweden:
                    kuddeDatoNamn = "NULL as KlasseDato";
                    kretsIDnamn = "School_ID as KretsID";
                    klassnamn = "Class AS Klasse";
                    nsbRullenr = "NULL AS NSBRullenr";
                    nsbStatus = "NULL as NSBStatus";
                    nthStatus = "NULL as NTH";
                    halsoGruppen = "HealthGroup AS Gruppe";
                    break;
                case OpusBuild.Denmark:
                    kuddeDatoNamn = "Null as KlasseDato";
                    kretsIDnamn = "Null as KretsID";
                    klassnamn = "Null AS Klasse";
                    nsbRullenr = "NULL AS NSBRullenr";
                    nsbStatus = "NULL as NSBStatus";
                    nthStatus = "NULL as NTH";
                    halsoGruppen = "HealthGroup AS Gruppe";
                    break;
            }

            // This resets the shared script field. The leading tabs before CREATE VIEW are only
            // whitespace to SQL Server.
            _commandLine = "";
            _commandLine += "\t\t\tCREATE VIEW dbo.ClassicPasientView\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     Patient.ActorID AS ID, RespEmployee_ID AS BID, CustomerNo AS Code1, NULL AS Code2, NULL AS Code3, Patient.Title, Patient.LastName AS Navn, \n";
            _commandLine += "                      Patient.FirstName AS Fornavn,CAST(Patient.Initials AS nvarchar(3)) AS Initials, 0 AS Private, 0 AS Organization, CAST(NULL as nvarchar(50)) AS OrganizationNo, \n";
            _commandLine += "\t                   Patient.Profession AS YrkeArbeidssted, \n";
            // The phone and fax columns are cast to varchar(30). The business view casts its
            // columns with the same names to the same type.
            _commandLine += " CAST(Patient.Home as varchar(30))  AS TlfPrivat,  CAST(Patient.Mobile as varchar(30))  AS Mobil,  CAST(Patient.[Work] as varchar(30))  AS TlfArbeid,  CAST(Patient.Fax as varchar(30))  AS Fax\n";
            _commandLine += "                     ,Patient.EMail AS EMail1, Patient.BirthDate AS FDato, Patient.RegDate AS RegDato, \n";
            _commandLine += "                      Patient.RevDate AS SisteEndring, \n";
            _commandLine += "                      Patient.Notes AS DivNotat, Patient.HaveNBActor AS P, NBHealth AS H, CASE WHEN RegDeceased IS NULL THEN 0 ELSE 1 END AS PasientDod, \n";
            _commandLine += "                      CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END AS PasientSluttet, CASE Patient.SEX WHEN 1 THEN 1 ELSE 0 END AS Mann, \n";
            _commandLine += "                      CASE Patient.SEX WHEN 2 THEN 1 ELSE 0 END AS Kvinne, \n";
            _commandLine += "\t\t               NULL AS RecBegrensning, \n";
            _commandLine += "                      " + kretsIDnamn        + ", " + halsoGruppen      + ", " + klassnamn            + ", " + kuddeDatoNamn   + ", " + nsbStatus   + ", " + nsbRullenr        + ", NULL  AS Ektefelle,\n";
            _commandLine += "                      NULL AS EktefelleFDato, Patient.AccountNumber AS Konto,\n";
            _commandLine += "\t\t               " + nthStatus + ", CAST(Patient.SocialSecurityOfficeNo as nvarchar(4)) AS FKNr, 0 AS SpesPas, NULL AS Refusjon, \n";
            _commandLine += "                      0 AS Aktiv, 0 AS Retensjon, 0 AS JType, NULL AS AktivDato, NULL AS RetDato, NULL AS AID, NULL AS FriKNr, NULL \n";
            _commandLine += "                      AS FriKNrDato, NULL AS MappeID, NULL AS Sikringstype1, NULL AS Sikringstype2, NULL AS Specialist, \n";
            _commandLine += "                      0 AS SendTodanmark, NULL AS Country, NULL AS WaitingListNote,NULL AS HandleInsurance, \n";
            _commandLine += "\n";
            // This is the same last-five-characters rule as in version 1167.
            _commandLine += "\t\tRIGHT(CAST(Patient.PersonalNo as nvarchar(15)), 5) AS PersNr, \n";
            _commandLine += "\t\t Patient.Address1 AS Adr1,  Patient.Address2 AS Adr2, NULL AS Adr3,  Patient.PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
            _commandLine += "\t\tAnaesthesiaWanted AS OnskerAnestesi,\n";
            // BoxNo becomes varchar(5) and Protected becomes bit, matching the CAST(NULL as
            // varchar(5)) and CAST(0 as bit) constants in the business view.
            _commandLine += "\t\tCAST(BoxNo as varchar(5)) AS Eskenr,\n";
            _commandLine += "\t\tSMS,\n";
            _commandLine += "\t\tCAST(Protected AS bit) AS VIP,\n";
            _commandLine += "\n";
            _commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
            // Regning2 and the guardian swap follow exactly the same rules as in version 1167.
            // Only the phone columns differ, now cast to varchar(30).
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 then 1 else 0 end as Regning2,\n";
            _commandLine += "-- Finns inte EconomicResp_ID: så hanteras guardian1 som foresatte1 och guardian2 som foresatte2\n";
            _commandLine += "-- Om EconomicResp_ID finns: hanteras som foresatte2 i classic oavsett om det i Rome är guardian1 eller 2 \n";
            _commandLine += "-- Om EconomicResp_ID finns: den som inte är EconomicResp_ID hanteras såklart då som foresatte1...\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then isnull(g2.FirstName+' ','')+isnull(g2.LastName,'') else isnull(g1.FirstName+' ','')+isnull(g1.LastName,'') end as Foresatt1,\n";
            // The CAST wraps each branch of the CASE, so both the swapped and the unswapped result
            // come out as varchar(30).
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then  CAST(g2.Home as varchar(30))  else  CAST(g1.Home as varchar(30)) end as F1TlfPrivat,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then CAST(g2.[Work] as varchar(30)) else CAST(g1.[Work] as varchar(30))  end as F1TlfArbeid,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then isnull(g1.FirstName+' ','')+isnull(g1.LastName,'') else isnull(g2.FirstName+' ','')+isnull(g2.LastName,'') end as Foresatt2,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then CAST(g1.Home as varchar(30)) else CAST(g2.Home as varchar(30))  end as F2TlfPrivat,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then CAST(g1.[Work] as varchar(30))  else CAST(g2.[Work] as varchar(30))  end as F2TlfArbeid,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then g1.Address1 else g2.Address1 end as F2Adr1,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then g1.PostalCode else g2.PostalCode end as F2Postnr\n";
            _commandLine += "--****************************************************************************************************************************\n";
            // These are the same LEFT JOINs on guardian types 1 and 2 as in version 1167, with the
            // same row-repeat behaviour.
            _commandLine += "FROM Patient \n";
            _commandLine += "left join guardian as g1 on patient.actorid = g1.patient_ID and g1.guardiantype = 1\n";
            _commandLine += "left join guardian as g2 on patient.actorid = g2.patient_ID and g2.guardiantype = 2\t\n";

            _function.CommandLine = _commandLine;
            return _function;
        }
        #endregion

        #region ClassicPasientFirmView

        /// <summary>
        /// DBManager-function that returns or creates view ClassicPasientFirmview for all builds.
        /// </summary>
        /// <returns>A View instance</returns>
        [OpusDB("ClassicPasientFirmView", 209, OpusAppVer.Opus60, 1167, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2941)]
        public View ClassicPasientFirmView2941()
        {
            // The View carries the same version values as ClassicPasientView2941, and the
            // description string is passed through unchanged.
            View _function = new View("ClassicPasientFirmView", OpusAppVer.Opus60, 1167, "Feeds entity-represeting-business (e.g FK-actor) information to Pasient-view. Preserved for backwards compatibility", OpusAppVer.Opus71,
                                        2941);

            // This resets the shared script field. The leading spaces before CREATE VIEW do not
            // affect SQL Server.
            _commandLine = "";
            _commandLine += "           CREATE VIEW dbo.ClassicPasientFirmView\n";
            _commandLine += "AS\n";
            _commandLine += "\t\tSELECT     ActorID AS ID, NULL AS BID, CustomerNo AS Code1, NULL AS Code2, NULL AS Code3,  CAST(Title as nvarchar(30)) as  Title,\n";
            // Customers whose ActorType is -1 or -2 show LastName as Navn, while every other
            // included type shows CompanyName. Together with the WHERE clause below, ActorType -3
            // uses CompanyName and ActorType 0 or higher never reaches this CASE.
            _commandLine += "case when [ActorType] in (-1, -2) then LastName  else CompanyName end  AS Navn\n";
            // Organization is fixed at 1 and Private at 0, which marks every row as a business.
            // The patient and employee views set Organization to 0.
            _commandLine += "                      , CAST(FirstName as nvarchar(50)) AS Fornavn, CAST(Initials AS nvarchar(3)) AS Initials,0 AS Private, 1 AS Organization, CAST(NULL as nvarchar(50)) AS OrganizationNo, \n";
            _commandLine += "                      CAST(NULL as nvarchar(15))  AS YrkeArbeidssted, \n";
            _commandLine += " CAST(Home as varchar(30))  AS TlfPrivat,  CAST(Mobile as varchar(30))  AS Mobil,  CAST([Work] as varchar(30))  AS TlfArbeid,  CAST(Fax as varchar(30))  AS Fax,\n";
            _commandLine += "               EMail AS EMail1, \n";
            // Businesses have no birth date, so FDato is NULL. The registration and revision dates
            // still come from Customer.
            _commandLine += "                      NULL AS FDato, RegDate AS RegDato, RevDate AS SisteEndring, \n";
            _commandLine += "                      Notes AS DivNotat, 0 \n";
            // Every patient status and sex flag is a constant 0 here. The school, group and class
            // columns are NULL, typed where the other views use nvarchar(3).
            _commandLine += "                      AS P, 0 AS H, 0 AS PasientDod, 0 AS PasientSluttet, 0 AS Mann, 0 AS Kvinne, 0 AS RecBegrensning, NULL AS KretsID, CAST(NULL as nvarchar(3)) AS Gruppe, CAST(NULL as nvarchar(3)) AS Klasse, NULL AS KlasseDato, NULL \n";
            // Konto and FKNr are qualified with Customer. FKNr is cast to nvarchar(4), as in the
            // patient views.
            _commandLine += "                      AS NSBStatus, NULL AS NSBRullenr, NULL AS Ektefelle, NULL AS EktefelleFDato, Customer.AccountNumber AS Konto, 0 AS NTH, CAST(Customer.SocialSecurityOfficeNo as nvarchar(4)) AS FKNr, \n";
            _commandLine += "                      0 AS SpesPas, NULL AS Refusjon, 0 AS Aktiv, 0 AS Retensjon, 0 \n";
            _commandLine += "                      AS JType, NULL AS AktivDato, NULL AS RetDato, NULL AS AID, NULL AS FriKNr, NULL AS FriKNrDato, NULL AS MappeID, NULL \n";
            _commandLine += "                      AS Sikringstype1, NULL AS Sikringstype2, NULL AS Specialist, NULL AS SendTodanmark, NULL AS Country, NULL \n";
            _commandLine += "                      AS WaitingListNote, NULL AS HandleInsurance,\n";
            _commandLine += "\n";
            // PersNr is a typed NULL for businesses, while patients expose the last five
            // characters of PersonalNo.
            _commandLine += "\t\tCAST(NULL as nvarchar(15)) AS PersNr, \n";
            // Address1, Address2 and PostalCode are read from Customer. Adr3, Kommune and
            // CountryCode stay NULL.
            _commandLine += "\t\t Address1 AS Adr1, Address2 AS Adr2, NULL AS Adr3, PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
            _commandLine += "\t\t0 AS OnskerAnestesi,\n";
            _commandLine += "\t\tCAST(NULL as varchar(5)) AS Eskenr,\n";
            // "NULL SMS" uses an alias without AS, which T-SQL accepts. It yields an untyped NULL
            // column named SMS.
            _commandLine += "\t\tNULL SMS, \n";
            _commandLine += "\t\tCAST(0 as bit)  AS VIP,\n";
            _commandLine += "\n";
            _commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
            // Businesses have no guardians, so Regning2 is 0 and every guardian column is a NULL
            // cast to the type used in ClassicPasientView2941.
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
            _commandLine += "\t\tFROM Customer WHERE (ActorType < 0) \n";

            // The View is returned without the script being run. Creating the view is left to the
            // caller of this method.
            _function.CommandLine = _commandLine;

            return _function;
        }

        #endregion
    }
}
