/*
 * Builds the SQL text for a set of legacy views, each method returning a View whose CommandLine
 * holds one CREATE VIEW statement. Every method clears the shared _commandLine field, appends the
 * statement line by line and assigns the finished string to the View it returns, so no call
 * depends on leftovers from another. ClassicPasientView, ClassicPasientWorkerView,
 * ClassicPasientCompanyView and ClassicPasientFirmView each emit the same sequence of column
 * names, filling in patient, employee, business or customer data and setting the rest to
 * constants. Pasient combines all four with UNION, so those four must be created in the database
 * before it. Worker and Company are standalone projections of Employee and Business.
 */
using Microsoft.Win32;
using System.Windows.Forms;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusView
	{
		#region OpusDB ClassicPasientView

		[OpusDB("ClassicPasientView", 200, OpusAppVer.Opus71, 2941, OPUS.Main.OpusBuild.General)]
		public View ClassicPasientView()
		{
			// The name, version and number passed here repeat the attribute's first, third and
			// fourth arguments, and the name must also match the one written after CREATE VIEW
			// below.
			View view = new View("ClassicPasientView", OpusAppVer.Opus71, 2941, "Feeds basic patient information to Pasient-view. Preserved for backwards compatibility");


			// These seven column expressions start as NULL placeholders and are kept for any build
			// the switch below does not list, so a General build gets NULL in all seven columns.
			string A093ClasssDate4KlasseDato ="NULL as KlasseDato";
			string A094SchoolID4KretsID ="NULL as KretsID";
			string A096Class4Klasse ="NULL AS Klasse";
			string A099NSBRullenr4NSBRullenr ="NULL AS NSBRullenr";
			string A100NSBStatus4NSBStatus ="NULL as NSBStatus";
			string A102NTH4NTH ="NULL as NTH";
			string A107HealthGroup4Gruppe ="NULL AS Gruppe";

			// Norway and InternalNorway read all seven columns from Patient, Sweden and
			// InternalSweden read only School_ID, Class and HealthGroup, and Denmark reads only
			// HealthGroup. For a Sweden build, for example, KretsID becomes School_ID while
			// KlasseDato stays NULL.
			switch (this.DB.CurrentBuild)
			{
				case OpusBuild.Norway:
					A093ClasssDate4KlasseDato ="ClassDate as KlasseDato";
					A094SchoolID4KretsID ="School_ID as KretsID";
					A096Class4Klasse ="Class AS Klasse";
					A099NSBRullenr4NSBRullenr ="NSBRullenr AS NSBRullenr";
					A100NSBStatus4NSBStatus ="NSBStatus as NSBStatus";
					A102NTH4NTH ="NTH as NTH";
					A107HealthGroup4Gruppe ="HealthGroup AS Gruppe";
					break;

				case OpusBuild.InternalNorway:
					A093ClasssDate4KlasseDato ="ClassDate as KlasseDato";
					A094SchoolID4KretsID ="School_ID as KretsID";
					A096Class4Klasse ="Class AS Klasse";
					A099NSBRullenr4NSBRullenr ="NSBRullenr AS NSBRullenr";
					A100NSBStatus4NSBStatus ="NSBStatus as NSBStatus";
					A102NTH4NTH ="NTH as NTH";
					A107HealthGroup4Gruppe ="HealthGroup AS Gruppe";
					break;

				case OpusBuild.Sweden:
					A093ClasssDate4KlasseDato ="NULL as KlasseDato";
					A094SchoolID4KretsID ="School_ID as KretsID";
					A096Class4Klasse ="Class AS Klasse";
					A099NSBRullenr4NSBRullenr ="NULL AS NSBRullenr";
					A100NSBStatus4NSBStatus ="NULL as NSBStatus";
					A102NTH4NTH ="NULL as NTH";
					A107HealthGroup4Gruppe ="HealthGroup AS Gruppe";
					break;

				case OpusBuild.InternalSweden:
					A093ClasssDate4KlasseDato ="NULL as KlasseDato";
					A094SchoolID4KretsID ="School_ID as KretsID";
					A096Class4Klasse ="Class AS Klasse";
					A099NSBRullenr4NSBRullenr ="NULL AS NSBRullenr";
					A100NSBStatus4NSBStatus ="NULL as NSBStatus";
					A102NTH4NTH ="NULL as NTH";
					A107HealthGroup4Gruppe ="HealthGroup AS Gruppe";
					break;

				case OpusBuild.Denmark:
				    A093ClasssDate4KlasseDato ="Null as KlasseDato";
					A094SchoolID4KretsID ="Null as KretsID";
					A096Class4Klasse ="Null AS Klasse";
					A099NSBRullenr4NSBRullenr ="NULL AS NSBRullenr";
					A100NSBStatus4NSBStatus ="NULL as NSBStatus";
					A102NTH4NTH ="NULL as NTH";
					A107HealthGroup4Gruppe ="HealthGroup AS Gruppe";
					break;
			
			}

			// _commandLine is a field shared by every method here, so it must be emptied first or
			// this statement would be appended to the previous view's text.
			_commandLine = "";
			_commandLine += "			CREATE VIEW dbo.ClassicPasientView\n";
			_commandLine += "AS\n";
			// Column positions matter more than names here, because Pasient joins this view to
			// three others with UNION, which pairs columns by position; every column added or
			// moved here must be mirrored in the other three views.
			_commandLine += "SELECT     Patient.ActorID AS ID, RespEmployee_ID AS BID, CustomerNo AS Code1, NULL AS Code2, NULL AS Code3, Patient.Title, Patient.LastName AS Navn, \n";
			_commandLine += "                      Patient.FirstName AS Fornavn,CAST(Patient.Initials AS nvarchar(3)) AS Initials, 0 AS Private, 0 AS Organization, CAST(NULL as nvarchar(50)) AS OrganizationNo, Patient.AddressProtection, \n";
			_commandLine += "	                   Patient.Profession AS YrkeArbeidssted, \n";
            _commandLine += " CAST(Patient.Home as varchar(30))  AS TlfPrivat,  CAST(Patient.Mobile as varchar(30))  AS Mobil,  CAST(Patient.[Work] as varchar(30))  AS TlfArbeid,  CAST(Patient.Fax as varchar(30))  AS Fax\n";
            _commandLine += "                     ,Patient.EMail AS EMail1, Patient.BirthDate AS FDato, Patient.RegDate AS RegDato, \n";
			_commandLine += "                      Patient.RevDate AS SisteEndring, \n";
			// PasientDod and PasientSluttet become 1 as soon as RegDeceased or RegQuitted holds
			// any date, and 0 only while it is NULL.
			_commandLine += "                      Patient.Notes AS DivNotat, Patient.HaveNBActor AS P, NBHealth AS H, CASE WHEN RegDeceased IS NULL THEN 0 ELSE 1 END AS PasientDod, \n";
			// Mann is 1 only for SEX = 1 and Kvinne only for SEX = 2, so any other value,
			// including NULL, gives 0 in both columns.
			_commandLine += "                      CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END AS PasientSluttet, CASE Patient.SEX WHEN 1 THEN 1 ELSE 0 END AS Mann, \n";
			_commandLine += "                      CASE Patient.SEX WHEN 2 THEN 1 ELSE 0 END AS Kvinne, \n";
			_commandLine += "		               NULL AS RecBegrensning, \n";
			// The seven strings from the switch are spliced in here in the order KretsID, Gruppe,
			// Klasse, KlasseDato, NSBStatus, NSBRullenr, which is the order the other three views
			// use for the same columns.
			_commandLine += "                      "+A094SchoolID4KretsID+", "+A107HealthGroup4Gruppe+", "+A096Class4Klasse+", "+A093ClasssDate4KlasseDato+", "+A100NSBStatus4NSBStatus+", "+A099NSBRullenr4NSBRullenr+", NULL  AS Ektefelle,\n";
			_commandLine += "                      NULL AS EktefelleFDato, Patient.AccountNumber AS Konto,\n";
			// NTH is spliced into the same position that the other views fill with 0 AS NTH.
			_commandLine += "		               "+A102NTH4NTH+", CAST(Patient.SocialSecurityOfficeNo as nvarchar(4)) AS FKNr, 0 AS SpesPas, NULL AS Refusjon, \n";
			_commandLine += "                      0 AS Aktiv, 0 AS Retensjon, 0 AS JType, NULL AS AktivDato, NULL AS RetDato, NULL AS AID, NULL AS FriKNr, NULL \n";
			_commandLine += "                      AS FriKNrDato, NULL AS MappeID, NULL AS Sikringstype1, NULL AS Sikringstype2, NULL AS Specialist, \n";
			// The trailing comma is needed because the select list continues after the blank line.
			_commandLine += "                      0 AS SendTodanmark, NULL AS Country, NULL AS WaitingListNote,NULL AS HandleInsurance, \n";
			_commandLine += "\n";
			// Only the last five characters of PersonalNo are kept. A value of '12345678901' gives
			// '78901'.
			_commandLine += "		RIGHT(CAST(Patient.PersonalNo as nvarchar(15)), 5) AS PersNr, \n";
            // Adr3, Kommune and CountryCode have no source in Patient and are always NULL.
            _commandLine += "		 Patient.Address1 AS Adr1,  Patient.Address2 AS Adr2, NULL AS Adr3,  Patient.PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
			_commandLine += "		AnaesthesiaWanted AS OnskerAnestesi,\n";
            _commandLine += "		CAST(BoxNo as varchar(5)) AS Eskenr,\n";
			_commandLine += "		SMS,\n";
            // Converting Protected to bit turns any nonzero value into 1, matching the bit-typed
            // VIP constant in the other views.
            _commandLine += "		CAST(Protected AS bit) AS VIP,\n";
			_commandLine += "\n";
			// Every SQL comment line ends with \n; without it the double dash would also comment
			// out the text appended after it, which would break the statement.
			_commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
			// Regning2 is 1 only when EconomicResp_ID is set and not 0; NULL and 0 both give 0.
			_commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 then 1 else 0 end as Regning2,\n";
			_commandLine += "-- Finns inte EconomicResp_ID: så hanteras guardian1 som foresatte1 och guardian2 som foresatte2\n";
			_commandLine += "-- Om EconomicResp_ID finns: hanteras som foresatte2 i classic oavsett om det i Rome är guardian1 eller 2 \n";
			_commandLine += "-- Om EconomicResp_ID finns: den som inte är EconomicResp_ID hanteras såklart då som foresatte1...\n";
            // When EconomicResp_ID equals the type 1 guardian's ActorID, the two guardians swap
            // places, so the type 2 guardian becomes Foresatt1. In every other case, including an
            // EconomicResp_ID that names the type 2 guardian, type 1 stays Foresatt1. FirstName +
            // ' ' is NULL when FirstName is NULL, so isnull drops the space: FirstName NULL with
            // LastName 'Berg' gives 'Berg', and a missing guardian gives ''.
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then isnull(g2.FirstName+' ','')+isnull(g2.LastName,'') else isnull(g1.FirstName+' ','')+isnull(g1.LastName,'') end as Foresatt1,\n";
            // The phone columns use the same swap test as Foresatt1, so each phone number always
            // belongs to the guardian named beside it.
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then  CAST(g2.Home as varchar(30))  else  CAST(g1.Home as varchar(30)) end as F1TlfPrivat,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then CAST(g2.[Work] as varchar(30)) else CAST(g1.[Work] as varchar(30))  end as F1TlfArbeid,\n";
            // Foresatt2 is the mirror of Foresatt1: it takes the guardian that Foresatt1 did not
            // take.
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then isnull(g1.FirstName+' ','')+isnull(g1.LastName,'') else isnull(g2.FirstName+' ','')+isnull(g2.LastName,'') end as Foresatt2,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then CAST(g1.Home as varchar(30)) else CAST(g2.Home as varchar(30))  end as F2TlfPrivat,\n";
            _commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then CAST(g1.[Work] as varchar(30))  else CAST(g2.[Work] as varchar(30))  end as F2TlfArbeid,\n";
			// Only the second guardian's address and postal code are exposed; Foresatt1 has no
			// address columns.
			_commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then g1.Address1 else g2.Address1 end as F2Adr1,\n";
			// No trailing comma here, because this is the last item in the select list before
			// FROM.
			_commandLine += "case when isnull(EconomicResp_ID, 0) <> 0 and EconomicResp_ID = g1.Actorid then g1.PostalCode else g2.PostalCode end as F2Postnr\n";
			_commandLine += "--****************************************************************************************************************************\n";
			_commandLine += "FROM Patient \n";
			// The left joins keep patients that have no guardian of a given type, and those
			// guardian columns are then NULL. A patient with several guardian rows of the same
			// type appears once for each combination.
			_commandLine += "left join guardian as g1 on patient.actorid = g1.patient_ID and g1.guardiantype = 1\n";
			_commandLine += "left join guardian as g2 on patient.actorid = g2.patient_ID and g2.guardiantype = 2	\n";
			
			// The finished text is handed to the view here. Because strings are immutable, later
			// appends to _commandLine in other methods create new strings and leave this text as
			// it is.
			view.CommandLine = _commandLine;

			return view;
		}

		#endregion



	#region OpusDB ClassicPasientWorkerView

	[OpusDB("ClassicPasientWorkerView", 201, OpusAppVer.Opus71, 2941, OPUS.Main.OpusBuild.General)]
	public View ClassicPasientWorkerView()
	{
		// This view lists only actors that also have an EmployeeActor row, and fills patient-only
		// columns with constants.
		View view = new View("ClassicPasientWorkerView", OpusAppVer.Opus71, 2941, "Feeds employee information to Pasient-view. Preserved for backwards compatibility");

		
		// The shared buffer is reset so that only this statement ends up in CommandLine.
		_commandLine = "";
		_commandLine += "CREATE VIEW dbo.ClassicPasientWorkerView\n";
		_commandLine += "AS\n";
		// The NULL constants are wrapped in CAST to give each column a fixed type and length, so
		// that Pasient's UNION can line them up with the typed columns of the other views.
		_commandLine += "SELECT    MainActor.ActorID AS ID, NULL AS BID, NULL AS Code1, NULL AS Code2, NULL AS Code3, CAST(Title as nvarchar(30)) as Title,  CAST(LastName as nvarchar(50)) AS Navn, \n";
		_commandLine += "                      CAST(FirstName as nvarchar(50)) AS Fornavn, CAST(Initials AS nvarchar(3)) AS Initials, 0 AS Private, 0 AS Organization, CAST(NULL as nvarchar(50)) AS OrganizationNo, NULL AS AddressProtection, \n";
		_commandLine += "                      CAST(NULL as nvarchar(15)) AS YrkeArbeidssted, \n";
		_commandLine += "                      Home AS TlfPrivat,  Mobile AS Mobil,  [Work] AS TlfArbeid, Fax AS Fax, \n";
		_commandLine += "                      Email AS EMail1, BirthDate AS FDato, RegDate AS RegDato, \n";
		_commandLine += "                      RevDate AS SisteEndring, \n";
		// P, H, PasientDod and PasientSluttet are fixed at 0 for employees; only Mann and Kvinne
		// are derived, from SEX as in the patient view.
		_commandLine += "                      Notes AS DivNotat, 0 AS P, 0 AS H, 0 AS PasientDod, 0 AS PasientSluttet, CASE SEX WHEN 1 THEN 1 ELSE 0 END AS Mann, \n";
		_commandLine += "                      CASE SEX WHEN 2 THEN 1 ELSE 0 END AS Kvinne, 0 \n";
		_commandLine += "                      AS RecBegrensning, NULL AS KretsID, CAST(NULL as nvarchar(3)) AS Gruppe, CAST(NULL as nvarchar(3)) AS Klasse, NULL AS KlasseDato, NULL AS NSBStatus, NULL \n";
		_commandLine += "                      AS NSBRullenr, NULL AS Ektefelle, NULL AS EktefelleFDato, MainActor.AccountNumber AS Konto, 0 AS NTH, CAST(NULL as nvarchar(4)) AS FKNr, \n";
		_commandLine += "                      0 AS SpesPas, NULL AS Refusjon, 0 AS Aktiv, 0 AS Retensjon, 0 AS JType, NULL AS AktivDato, NULL \n";
		_commandLine += "                      AS RetDato, NULL AS AID, NULL AS FriKNr, NULL AS FriKNrDato, NULL AS MappeID, NULL AS Sikringstype1, NULL \n";
		_commandLine += "                      AS Sikringstype2, NULL AS Specialist, NULL AS SendTodanmark, NULL AS Country, NULL AS WaitingListNote, NULL \n";
		_commandLine += "                      AS HandleInsurance,\n";
		_commandLine += "\n";
		_commandLine += "		CAST(NULL as nvarchar(15)) AS PersNr, \n";
		_commandLine += "		Address1 AS Adr1, Address2 AS Adr2, NULL AS Adr3, PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
		_commandLine += "		0 AS OnskerAnestesi,\n";
		_commandLine += "		CAST(NULL as varchar(5)) AS Eskenr,\n";
		_commandLine += "		NULL AS SMS,\n";
		_commandLine += "		CAST(0 as bit)  AS VIP,\n";
		_commandLine += "	\n";
		_commandLine += "--********************Foresatte 1 och 2 och Regning2 ******************************************************************************'\n";
		// The guardian block is all constants here, with the casts matching the types the patient
		// view produces for the same columns.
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
		// The inner join restricts rows to actors that have an EmployeeActor row. The left join to
		// Address keeps employees with no address, who get NULL address columns, and repeats an
		// employee once for each address row.
		_commandLine += "FROM         (MainActor \n";
		_commandLine += "INNER JOIN EmployeeActor ON EmployeeActor.ActorID = MainActor.ActorID) \n";
		_commandLine += "LEFT JOIN Address ON MainActor.ActorID = Address.Actor_ID\n";

		
		view.CommandLine = _commandLine;

		return view;
	}

	#endregion

		#region OpusDB ClassicPasientCompanyView

		[OpusDB("ClassicPasientCompanyView", 202, OpusAppVer.Opus71, 2941, OPUS.Main.OpusBuild.General)]
		public View ClassicPasientCompanyView()
		{
			// Business actors are marked with Organization = 1 and take OrgNo as OrganizationNo,
			// while the person-specific columns stay NULL or 0.
			View view = new View("ClassicPasientCompanyView", OpusAppVer.Opus71, 2941, "Feeds business and enterprise information to Pasient-view. Preserved for backwards compatibility");

	
			// The shared buffer is reset before this statement is built.
			_commandLine = "";
			_commandLine += "CREATE VIEW dbo.ClassicPasientCompanyView\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT     MainActor.ActorID AS ID, NULL AS BID, NULL AS Code1, NULL AS Code2, NULL AS Code3,  CAST(NULL as nvarchar(30)) as  Title,\n";
			// Navn is filled from CompanyName cast to nvarchar(50), the same type the worker view
			// gives Navn.
			_commandLine += "                      CAST(MainActor.CompanyName as nvarchar(50)) AS Navn, CAST(NULL as nvarchar(50)) AS Fornavn, CAST(NULL AS nvarchar(3)) AS Initials,0 AS Private, 1 AS Organization, CAST(MainActor.OrgNo as nvarchar(50)) AS OrganizationNo, NULL AS AddressProtection, \n";
			_commandLine += "                      CAST(NULL as nvarchar(15))  AS YrkeArbeidssted, \n";
			_commandLine += "                      Home AS TlfPrivat, Mobile AS Mobil, [Work] AS TlfArbeid, Fax AS Fax, EMail AS EMail1, \n";
			// FDato is NULL because a business has no birth date, while RegDate and RevDate still
			// come from MainActor.
			_commandLine += "                      NULL AS FDato, MainActor.RegDate AS RegDato, MainActor.RevDate AS SisteEndring, \n";
			_commandLine += "                      MainActor.Notes AS DivNotat, 0 \n";
			_commandLine += "                      AS P, 0 AS H, 0 AS PasientDod, 0 AS PasientSluttet, 0 AS Mann, 0 AS Kvinne, 0 AS RecBegrensning, NULL AS KretsID, CAST(NULL as nvarchar(3)) AS Gruppe, CAST(NULL as nvarchar(3)) AS Klasse, NULL AS KlasseDato, NULL \n";
			_commandLine += "                      AS NSBStatus, NULL AS NSBRullenr, NULL AS Ektefelle, NULL AS EktefelleFDato, MainActor.AccountNumber AS Konto, 0 AS NTH, CAST(NULL as nvarchar(4)) AS FKNr, \n";
			_commandLine += "                      0 AS SpesPas,  NULL AS Refusjon, 0 AS Aktiv, 0 AS Retensjon, 0 \n";
			_commandLine += "                      AS JType, NULL AS AktivDato, NULL AS RetDato, NULL AS AID, NULL AS FriKNr, NULL AS FriKNrDato, NULL AS MappeID, NULL \n";
			_commandLine += "                      AS Sikringstype1, NULL AS Sikringstype2, NULL AS Specialist, NULL AS SendTodanmark, NULL AS Country, NULL \n";
			_commandLine += "                      AS WaitingListNote, NULL AS HandleInsurance,\n";
			_commandLine += "\n";
			_commandLine += "		CAST(NULL as nvarchar(15)) AS PersNr, \n";
			_commandLine += "		 Address1 AS Adr1, Address2 AS Adr2, NULL AS Adr3, PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
			_commandLine += "		0 AS OnskerAnestesi,\n";
			_commandLine += "		CAST(NULL as varchar(5)) AS Eskenr,\n";
			_commandLine += "		NULL SMS,\n";
			_commandLine += "		CAST(0 as bit) AS VIP,\n";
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
			_commandLine += "		\n";
			// Only actors with a BusinessActor row are included. Address is left joined, so
			// businesses without an address still appear, with NULL address columns.
			_commandLine += "FROM MainActor \n";
			_commandLine += "INNER JOIN BusinessActor ON MainActor.ActorID = BusinessActor.ActorID\n";
			_commandLine += "LEFT JOIN Address ON MainActor.ActorID = Address.Actor_ID\n";

			
			view.CommandLine = _commandLine;

			return view;
		}

		#endregion

		#region OpusDB ClassicPasientFirmView

		[OpusDB("ClassicPasientFirmView", 209, OpusAppVer.Opus71, 2941, OPUS.Main.OpusBuild.General)]
		public View ClassicPasientFirmView()
		{
			// Rows come from Customer, restricted further down to negative ActorType values.
			View view = new View("ClassicPasientFirmView", OpusAppVer.Opus71, 2941, "Feeds entity-represeting-business (e.g FK-actor) information to Pasient-view. Preserved for backwards compatibility");

			
			// The shared buffer is reset before this statement is built.
			_commandLine = "";
			_commandLine += "           CREATE VIEW dbo.ClassicPasientFirmView\n";
			_commandLine += "AS\n";
			// Code1 carries CustomerNo, as it does in the patient view, while the worker and
			// company views leave it NULL.
			_commandLine += "		SELECT     ActorID AS ID, NULL AS BID, CustomerNo AS Code1, NULL AS Code2, NULL AS Code3,  CAST(Title as nvarchar(30)) as  Title,\n";
			// ActorType -1 or -2 takes LastName as Navn, and any other type takes CompanyName.
			// With the ActorType < 0 filter, -3 for example yields CompanyName. The comma for the
			// next column starts the following line.
			_commandLine += "case when [ActorType] in (-1, -2) then LastName  else CompanyName end  AS Navn\n";
			_commandLine += "                      , CAST(FirstName as nvarchar(50)) AS Fornavn, CAST(Initials AS nvarchar(3)) AS Initials,0 AS Private, 1 AS Organization, CAST(NULL as nvarchar(50)) AS OrganizationNo, NULL AS AddressProtection, \n";
			_commandLine += "                      CAST(NULL as nvarchar(15))  AS YrkeArbeidssted, \n";
			_commandLine += " CAST(Home as varchar(30))  AS TlfPrivat,  CAST(Mobile as varchar(30))  AS Mobil,  CAST([Work] as varchar(30))  AS TlfArbeid,  CAST(Fax as varchar(30))  AS Fax,\n";
			_commandLine += "               EMail AS EMail1, \n";
			_commandLine += "                      NULL AS FDato, RegDate AS RegDato, RevDate AS SisteEndring, \n";
			_commandLine += "                      Notes AS DivNotat, 0 \n";
			_commandLine += "                      AS P, 0 AS H, 0 AS PasientDod, 0 AS PasientSluttet, 0 AS Mann, 0 AS Kvinne, 0 AS RecBegrensning, NULL AS KretsID, CAST(NULL as nvarchar(3)) AS Gruppe, CAST(NULL as nvarchar(3)) AS Klasse, NULL AS KlasseDato, NULL \n";
			// Konto and FKNr are read from Customer; FKNr is cast to nvarchar(4), the type the
			// patient view uses for the same column.
			_commandLine += "                      AS NSBStatus, NULL AS NSBRullenr, NULL AS Ektefelle, NULL AS EktefelleFDato, Customer.AccountNumber AS Konto, 0 AS NTH, CAST(Customer.SocialSecurityOfficeNo as nvarchar(4)) AS FKNr, \n";
			_commandLine += "                      0 AS SpesPas, NULL AS Refusjon, 0 AS Aktiv, 0 AS Retensjon, 0 \n";
			_commandLine += "                      AS JType, NULL AS AktivDato, NULL AS RetDato, NULL AS AID, NULL AS FriKNr, NULL AS FriKNrDato, NULL AS MappeID, NULL \n";
			_commandLine += "                      AS Sikringstype1, NULL AS Sikringstype2, NULL AS Specialist, NULL AS SendTodanmark, NULL AS Country, NULL \n";
			_commandLine += "                      AS WaitingListNote, NULL AS HandleInsurance,\n";
			_commandLine  += "\n";
			_commandLine += "		CAST(NULL as nvarchar(15)) AS PersNr, \n";
			_commandLine += "		 Address1 AS Adr1, Address2 AS Adr2, NULL AS Adr3, PostalCode AS Postnr, NULL AS Kommune, NULL AS CountryCode,\n";
			_commandLine += "		0 AS OnskerAnestesi,\n";
			_commandLine += "		CAST(NULL as varchar(5)) AS Eskenr,\n";
			_commandLine += "		NULL SMS, \n";
			_commandLine += "		CAST(0 as bit)  AS VIP,\n";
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
			// Only rows with a negative ActorType are selected, so customers with zero or positive
			// types are left out of this view.
			_commandLine += "		FROM Customer WHERE (ActorType < 0) \n";
			view.CommandLine = _commandLine;
			
			return view;
		}

		#endregion

		#region OpusDB Pasient

		[OpusDB("Pasient", 210, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public View Pasient()
		{
			// The version and number here differ from the four Classic views' values, though the
			// view is built on top of them.
			View view = new View("Pasient", OpusAppVer.Opus60, 0,
				"Combines several views to gather actor information. Result is reminiscent of a massive related-information join on the MainActor-table. " +
				                " The Pasient-views main purpose is to support backwards compatibility.");

			// The shared buffer is reset before this statement is built.
			_commandLine = "";
			_commandLine += " CREATE VIEW dbo.Pasient\n";
			_commandLine += "AS\n";
			// SELECT * relies on the four views having the same number of columns in the same
			// order; the column names of the result come from the first SELECT,
			// ClassicPasientCompanyView. UNION, rather than UNION ALL, also drops rows that are
			// identical across or within the four sources.
			_commandLine += "SELECT     *\n";
			_commandLine += "FROM         ClassicPasientCompanyView\n";
			_commandLine += "UNION\n";
			_commandLine += "SELECT     *\n";
			_commandLine += "FROM         ClassicPasientFirmView\n";
			_commandLine += "UNION\n";
			_commandLine += "SELECT     *\n";
			_commandLine += "FROM         ClassicPasientWorkerView\n";
			_commandLine += "UNION\n";
			_commandLine += "SELECT     *\n";
			_commandLine += "FROM         ClassicPasientView\n";

			view.CommandLine = _commandLine;

			return view;
		}

		#endregion

		#region OpusDB Worker

		[OpusDB("Worker", 211, OpusAppVer.Opus60, 1321, OPUS.Main.OpusBuild.General)]
		public View Worker()
		{
			// Unlike the Classic views, this projection reads Employee directly and uses its own
			// column set.
			View view = new View("Worker", OpusAppVer.Opus60, 1321,
				"Selects basic employee information. Most fields guarantied to yield NULL values. Preserved for backwards compatibility, current best-practice is to " +
				                "use Employee");


			// The shared buffer is reset before this statement is built.
			_commandLine = "";
			_commandLine += "   CREATE VIEW dbo.Worker\n";
			_commandLine += "AS\n";
			// RID is found in two steps: the inner query takes one Business_ID linked to the
			// employee in lnkEmployeeBusiness, and the outer query returns that business's
			// BusinessLicenseID. It is NULL when the employee has no link row.
			_commandLine += "SELECT    EmployeeLicenseID AS  ID, (SELECT TOP 1 BusinessLicenseID FROM \n";
			_commandLine += "Business WHERE ActorID IN (SELECT TOP 1 Business_ID FROM lnkEmployeeBusiness WHERE Employee_ID = Employee.ActorID)) AS RID,\n";
			// IDArkiv exposes the ActorID, while ID holds the EmployeeLicenseID.
			_commandLine += "        ActorID AS IDArkiv, NULL AS BIDPasSerie, NULL AS SistePasNr, NULL AS PrivAppTxt,\n";
			_commandLine += "        NULL AS PrivJrTxt, NULL AS TiMinuttersBok, NULL AS Passord, NULL AS DgForfall, NULL AS DgForfallTilPurr1,\n";
			_commandLine += "        NULL AS DgPurr1TilPurr2, NULL AS DgTilInkasso, NULL AS MaxRecPrDag, NULL AS MinMelRecall, NULL AS Timepris,\n";
			_commandLine += "        NULL AS RecAvvik, NULL AS DefEgenTakst, NULL AS InnBehChk, NULL AS Option1, NULL AS WorkWeeks,\n";
			// Only Aktiv, ReseptID, Title, Navn and Fornavn come from Employee on these lines;
			// every other column in this block is a NULL constant.
			_commandLine += "        Active AS Aktiv, NULL AS Kull, NULL AS TID, NULL AS GID, PrescriptionID AS ReseptID, Title, LastName AS Navn,\n";
			_commandLine += "        FirstName AS Fornavn, NULL AS ToothSystem, NULL AS Stoler, NULL AS Specialist, NULL AS ServicePermission, NULL AS AppDuration\n";
			_commandLine += "FROM         Employee\n";

			view.CommandLine = _commandLine;

			return view;
		}

		#endregion

		#region OpusDB Company

		[OpusDB("Company", 212, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public View Company()
		{
			// Each Business row gives one row in this view, with no joins or filters.
			View view = new View("Company", OpusAppVer.Opus60, 0,
				"Selects basic business information. Most fields guarantied to yield NULL values. Preserved for backwards compatibility, current best-practice is to " +
				                "use Business");

			// The shared buffer is reset before this statement is built.
			_commandLine = "";
			_commandLine += "CREATE VIEW dbo.Company\n";
			_commandLine += "AS\n";
			// ID is the BusinessLicenseID and IDArkiv the ActorID, the same split Worker uses.
			// SisteKvittNr and SisteFaktN come from ReceiptNo and InvoiceNo.
			_commandLine += "SELECT     BusinessLicenseID as ID, ActorID AS IDArkiv, NULL AS KID, ReceiptNo as SisteKvittNr, InvoiceNo AS SisteFaktN,\n";
			_commandLine += "		NULL AS StdPurreGebyr, NULL AS SisteOvfID, NULL AS Passord, NULL AS Passord2, NULL AS Passord3, \n";
			_commandLine += "		NULL AS Passord4, NULL AS DgForfall, NULL AS DgForfallTilPurr1, NULL AS DgPurr1TilPurr2, NULL AS DgTilInkasso, \n";
			_commandLine += "		NULL AS FellesBlankett, NULL AS MndAvslutning, NULL AS FKNr, NULL AS Logo, NULL AS Navn, \n";
			// Navn and the address columns are NULL constants here, even though the Classic views
			// fill them from MainActor and Address.
			_commandLine += "		NULL AS Adr1, NULL AS Adr2, NULL AS PostNr, NULL AS PostSted, EMail, CostCenter AS KlinikkRef, \n";
			_commandLine += "		NULL AS BrukMVA, NULL AS MVA1, NULL AS MVA2, NULL AS SisteTVRNr, NULL AS PostBank, NULL AS PostBankOrg, \n";
			_commandLine += "		NULL AS KontoOrg, NULL AS TelefonOrg, NULL AS FaxOrg, NULL AS StdFaktGeb, NULL AS MinRenteBel, NULL AS RenteKarens, \n";
			_commandLine += "		NULL AS UseOCR, NULL AS OCRID, NULL AS NestePasNr, NULL AS StdInkassoGeb, NULL AS TiMinuttersBok, NULL AS Stoler, \n";
			_commandLine += "		NULL AS RecAvvik, NULL AS MaxRecPrDag, NULL AS MinMelRecall, NULL AS WorkWeeks, NULL AS PrivAppTxt, \n";
			_commandLine += "		NULL AS PrivJrTxt, NULL AS CATType, NULL AS CATShopID, NULL AS PatDealsWithDentInc, NULL AS MoraRentesats, \n";
			// LevNo and ClinicNo come from SupplierNo and ClinicNo, and ResponsibilityID on the
			// next line comes from RespEmployee_ID; the surrounding columns are NULL.
			_commandLine += "		NULL AS SMS, NULL AS InvoiceType, NULL AS SMSCustID, SupplierNo AS LevNo, ClinicNo AS ClinicNo, \n";
			_commandLine += "		NULL AS SFNo, RespEmployee_ID AS ResponsibilityID, NULL AS PaymReceiver, NULL AS DaysReminder, NULL AS StdPurreGebyr2, \n";
			_commandLine += "		NULL AS MinLoss, NULL AS AdmFee, NULL AS FaktRegnSjekk, NULL AS DKIkkemottHon, NULL AS CATTermID\n";
			_commandLine += "		\n";
			_commandLine += "FROM         Business\n";

			view.CommandLine = _commandLine;

			return view;
		}

		#endregion
	}
}
