/*
 * Sets the help text shown for each access permission in the PermissionEntity table during the
 * Opus71 build 2162 step. Update2162 is one straight run of literal UPDATE statements sent through
 * MSSQLDM.ExecuteSQL, with no parameters, reads or branches. Several rows it targets, such as 137,
 * 138 and 154 to 158, are the rows that Update1989 to Update1995 write from predefined data, so
 * those steps supply rows that this method only re-texts. Many texts point to a menu path written
 * as «Menu|Item» or name another permission that they depend on.
 */
using System;
using System.Data.SqlClient;
using Microsoft.SqlServer.Management.Smo;
using Microsoft.SqlServer.Management.Common;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        // 7.1
        #region BEGIN Opus Server Version 7.1 ****
        [OpusDB(2162, OpusAppVer.Opus71, 2162, OPUS.Main.OpusBuild.General)]
        public void Update2162()
        {
            // Rewrites the help text of each permission row, matched by PermissionEntityID, when
            // the database reaches version 2162. Each statement is a separate ExecuteSQL call and
            // sets a fixed literal, so running the method a second time leaves the rows in the
            // same state. The order of the statements does not matter, because each targets its
            // own ID and none reads another row. An ID with no row matches nothing: SQL Server
            // reports zero rows affected without an error, so that text is never stored. Only the
            // Description column changes, except for ID 115, which also renames the permission.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere i personalia til pasienten, eller ingen av deler.' WHERE PermissionEntityID=1");
            // The space after 2 sits outside the literal, so it does not change the match; the row
            // is found just as ID 1 is.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere i helseskjema til pasienten, eller ingen av deler.' WHERE PermissionEntityID=2 ");
            // IDs are not updated in numeric order; they follow the grouping of the texts, such as
            // patient, settings, appointment book and accounting.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å skrive ut helseskjema.' WHERE PermissionEntityID=39");
            // ID 3 covers the recall setup of one patient; the shared recall settings are
            // described under ID 103 further down.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere i recall-oppsettet på pasienten.' WHERE PermissionEntityID=3");
            // ID 38 is the broad patient-information print, while ID 39 just above covers printing
            // only the health form.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å ta utskrift av pasientopplysninger under «Utskrifter|Utskrift av pasientopplysninger».' WHERE PermissionEntityID=38");
            // Like IDs 1 and 2, this text allows three levels for notes: read, register, or
            // neither.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere et notat på pasienten, eller ingen av deler.' WHERE PermissionEntityID=41");
            // IDs 42 and 43 form an import and export pair under the same Tools menu.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å importere pasientdata under «Verktøy|Import - pasientdata».' WHERE PermissionEntityID=42");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å eksportere pasientdata under «Verktøy|Eksport - pasientdata».' WHERE PermissionEntityID=43");
            // ID 166 sets a discount group on one patient; creating the groups themselves is ID
            // 167 further down.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å sette en rabattgruppe på pasienten i personalia' WHERE PermissionEntityID=166");
            // The trailing space inside the quotes is stored as part of the text.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å hente VIP pasienter. ' WHERE PermissionEntityID=78");
            // ID 99 lets a user pick patients from other accounts as well as their own, through
            // the search button.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å velge pasienter fra eget eller andre regnskap under «Søk knappen».' WHERE PermissionEntityID=99");
            // ID 123 locks a patient record; emergency access to records is the separate ID 124.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å sperre en journal' WHERE PermissionEntityID=123");
            // ID 147 marks a patient as VIP; fetching VIP patients is ID 78 above.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å sette pasienter som VIP i personalia.' WHERE PermissionEntityID=147");
            // ID 149 moves a patient to another company and practitioner.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å bytte firma og behandler som pasienten er registrert på.' WHERE PermissionEntityID=149");
            // ID 70 covers company details; ID 7 on the next line names the same menu path for the
            // accounting setup.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere i firmaopplysninger under «Verktøy|Oppsett denne behandler|Firmaopplysninger».' WHERE PermissionEntityID=70");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere i regnskapsoppsettet under «Verktøy|Oppsett denne behandler|Firmaopplysninger».' WHERE PermissionEntityID=7");
            // One permission, ID 103, spans three places: email setup, recall settings and SMS
            // texts, so granting it opens all three.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese/registrere i epost oppsett under «Verktøy|Oppsett denne behandler|E-post oppsett», recall innstillinger under «Verktøy|Oppsett alle behandlere|Timebok|Recalloppsett». Denne gjelder også for tilgang til å endre på SMS-tekstene under «Verktøy|Oppsett denne behandler|SMS tekster».' WHERE PermissionEntityID=103");
            // ID 22 covers organisation details under the practitioner setup menu.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere i organisasjonsopplysninger under «Verktøy|Oppsett denne behandler|Organisasjonsopplysninger».' WHERE PermissionEntityID=22");
            // ID 8 covers the practitioner's own private personal details.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere i behandlerens personalia under «Verktøy|Oppsett denne behandler|Personalia (privat).' WHERE PermissionEntityID=8");
            // ID 151 grants the whole practitioner setup menu that IDs 70, 7, 103, 22, 8, 19, 34
            // and 192 point into.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til menyen «Verktøy|Oppsett denne behandler».' WHERE PermissionEntityID=151");
            // ID 19 links a practitioner to an account through the Works at entry in the personal
            // details.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å knytte en behandler til et regnskap under «Verktøy|Oppsett denne behandler|Personalia|Arbeider hos.' WHERE PermissionEntityID=19");
            // This permission is marked as not in use; only its help text changes, and the row is
            // kept.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Ikke i bruk' WHERE PermissionEntityID=20");
            // The tick named here, Skriv resept, is the prescription permission set by ID 74 on
            // the next line.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere nye medikamenter under «Utskrifter|Resepter» Krever at det er satt en hake på «Skriv resept».' WHERE PermissionEntityID=40");
            // ID 74 is the prescription permission that ID 40 depends on.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å skrive en resept eller ikke.' WHERE PermissionEntityID=74");
            // ID 124 is emergency access, separate from locking a record with ID 123.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å ha nødrettstilgang.' WHERE PermissionEntityID=124");
            // ID 192 opens the archive item inside the practitioner setup menu granted by ID 151.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til «Verktøy|Oppsett denne behandler|Arkiv».' WHERE PermissionEntityID=192");
            // Unlike IDs 20, 33 and 148, this not-in-use text ends with a period, so an exact
            // comparison on Description treats the two forms as different values.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Ikke i bruk.' WHERE PermissionEntityID=10");
            // ID 11 grants the workstation setup menu; ID 115 covers its General item and ID 102
            // covers settings for several workstations.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til «Verktøy|Oppsett denne arbeidsstasjon».' WHERE PermissionEntityID=11");
            // This is the only statement here that also sets the name column, which here becomes
            // 'Øvrige innstillinger'. Every other statement leaves the names as they are.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til «Verktøy|Oppsett denne arbeidsstasjon|Generelt». F.eks legge inn word under tekstbehandlingsknappen', name = 'Øvrige innstillinger' WHERE PermissionEntityID=115");
            // Ends with a period, like ID 10.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Ikke i bruk.' WHERE PermissionEntityID=12");
            // ID 14 covers every change to an appointment: read, create, delete and edit.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese, registrere, slette eller endre en time.' WHERE PermissionEntityID=14");
            // ID 16 covers resource settings in the appointment-book part of the all-practitioners
            // setup granted by ID 72.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til ressursinnstillinger under «Verktøy|Oppsett alle behandlere|Timebok|Ressursinnstillinger».' WHERE PermissionEntityID=16");
            // No period here, matching IDs 20 and 148.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Ikke i bruk' WHERE PermissionEntityID=33");
            // The trailing space before the closing quote becomes part of the stored description.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere arbeidstid på behandleren under «Verktøy|Oppsett denne behandler|Timebok|Arbeidstider». ' WHERE PermissionEntityID=34");
            // ID 35 grants all, own or no appointment-book views, the same three-way choice used
            // by several accounting rows.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til alle, egne eller ingen timeboksvisning under «Verktøy|Oppsett alle behandlere|Timebok|Administrer timeboksvisning».' WHERE PermissionEntityID=35");
            // ID 89 further down receives exactly the same text, so both rows show identical help.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne arkivspørringen via «Lister|Arkivspørring» eller «Verktøy|Helautomatisk recall».' WHERE PermissionEntityID=55");
            // ID 59 covers general pre-blocking; pre-blocking internet booking time within working
            // hours is the separate ID 185.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Skal man kunne lese eller registrere preblokkeringer.' WHERE PermissionEntityID=59");
            // ID 60 covers stored appointment templates in the appointment-book setup.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å opprette forhåndslagrede timeavtaler under «Verktøy|Oppsett alle behandlere|Timebok|Forhåndslagrede timeavtaler».' WHERE PermissionEntityID=60");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til knappen «Dagens pasienter».' WHERE PermissionEntityID=61");
            // ID 62 applies at two entry points: the waiting list under the monitoring list, and
            // registering a new appointment.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere på ventelisten under «Lister|Overvåkningsliste|Venteliste» og via registrering av ny timeavtale.' WHERE PermissionEntityID=62");
            // ID 119 covers the appointment-book texts; ID 190 below works inside the same area.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til timeboktekster under «Verktøy|Oppsett alle behandlere|Timebok|Timeboktekster.' WHERE PermissionEntityID=119");
            // With no ticks set, the text says the user may print no recall cards at all.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å skrive ut egne eller alle innkallingskort, eller ingen dersom det ikke er noen haker her.' WHERE PermissionEntityID=64");
            // Pre-blocking for the internet appointment book, kept apart from ID 59.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å preblokkere tid for internett timeboken i arbeidstidene.' WHERE PermissionEntityID=185");
            // ID 190 changes appointment categories inside the appointment-book texts of ID 119.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å endre kategori for timeavtale under timeboktekster under «Verktøy|Oppsett alle behandlere|Timebok|endre kategori for timeavtale.' WHERE PermissionEntityID=190");
            // ID 66 opens the accounting group with entering opening balances.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å legge inn inngående saldo.' WHERE PermissionEntityID=66");
            // ID 121 covers the cash journal, reached both from the menu and from a button on the
            // turnover form.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til kassadagbok under «Regnskap|Kassadagbok» og knappen i omsetningsskjema. .' WHERE PermissionEntityID=121");
            // Per the text, a tick on all applies to every accounting entry in the database, while
            // a tick on own applies only to the default practitioner.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til omsetningsskjema for «Alle regnskap» gjelder alle regnskap i basen dersom det er kryss på alle. Gjelder standardbehandler når man krysser av for egne.' WHERE PermissionEntityID=83");
            // ID 17 scopes the per-company turnover form by the own or all tick, like ID 83 above.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til omsetningsskjema for Per firma på eget regnskap dersom det er krysset av for egne eller alle regnskap om det er krysset av for alle.' WHERE PermissionEntityID=17");
            // ID 95 removes or changes the company accounts password; ID 96 covers the
            // practitioner accounts password.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å fjerne/endre passord på firmaregnskapet.' WHERE PermissionEntityID=95");
            // Per-practitioner counterpart of ID 17, with the same own or all rule.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til omsetningsskjema Per behandler på egen behandler dersom det er krysset av for egne eller alle behandlere om det er krysset av for alle.' WHERE PermissionEntityID=18");
            // Only removal is named here, while ID 95 also allows changing the password.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å fjerne passord på behandlerregnskapet.' WHERE PermissionEntityID=96");
            // This text names a dependency on another permission. It is only described here; no
            // row is changed to enforce it.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å overføre fra omsetningsskjema til eksternt regnskapssystem. Krever at det er hake på «Alle» på firmaøkonomi.' WHERE PermissionEntityID=76");
            // ID 65 invoices own or all accounts through the invoice button.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å fakturer egne eller alle regnskap via «Faktura» knappen.' WHERE PermissionEntityID=65");
            // ID 113 records payments; writing off an invoice from the same button is ID 158.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å føre innbetalinger til egne eller alle regnskap via knappen «Innbet».' WHERE PermissionEntityID=113");
            // Row 158 is the one Update1994 writes from predefined data; only its Description
            // changes here.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å tapsføre en faktura under innbetalingsknappen.' WHERE PermissionEntityID=158");
            // ID 122 takes cash or card payment on own or all accounts.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å ta kontant eller kort betaling på egne eller alle regnskap.' WHERE PermissionEntityID=122");
            // ID 131 exports invoices for own or all accounts.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å eksportere fakturaer for egne eller alle regnskap.' WHERE PermissionEntityID=131");
            // ID 67 makes cost estimates from the print button of the planned record.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lage kostnadsoverslag via Utskriftknappen i «Planlagt journal».' WHERE PermissionEntityID=67");
            // Texts that mark a permission as applying only to Sweden keep the row in place with a
            // short description.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Gjelder kun Sverige.' WHERE PermissionEntityID=165");
            // ID 68 is the button that creates settlements.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å benytte T-knappen for å lage oppgjør.' WHERE PermissionEntityID=68");
            // ID 117 covers sending collective claims, both over the health network and as an XML
            // file to disk.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å sende elektronisk samleregning via Helsenett og elektronisk samleregning XML til disk (CD/Minnepenn).' WHERE PermissionEntityID=117");
            // Row 154 comes from Update1989; this sets its text for reversing settlement lines.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgangen til å tilbakeføre/krediter oppgjørslinjer.' WHERE PermissionEntityID=154");
            // Row 155 comes from Update1991; the text concerns claims sent on CD.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å endre statusen fra sendt til feil på samleregninger sendt inn på cd.' WHERE PermissionEntityID=155");
            // ID 167 creates the discount groups that ID 166 assigns to patients.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å opprette rabattgrupper under «Verktøy|oppsett alle behandlere|rabattgrupper».' WHERE PermissionEntityID=167");
            // ID 152 reads the OCR reports; running the OCR import itself is ID 69 on the next
            // line.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å hente frem OCR rapportene under «Regnskap|Vis rapporter».' WHERE PermissionEntityID=152");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å kjøre OCR innlesning under «Regnskap|Automatisk innlesning av innbetalinger».' WHERE PermissionEntityID=69");
            // Written without kun, so it differs from the Sweden-only text of IDs 165 and 169.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Gjelder Sverige' WHERE PermissionEntityID=98");
            // ID 104 depends on the material-register tick; ID 111 below covers that register.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å endre innstillinger på skiftenøkkelen under «Verktøy|Oppsett alle behandlere|Materialregister». Krever at det er satt en hake på materialregister under applikasjon.' WHERE PermissionEntityID=104");
            // ID 87 is the journal settings tick that ID 88 requires.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å innstillingene under skiftenøkkelen i journalen.' WHERE PermissionEntityID=87");
            // ID 5 is the base permission to read or write the patient record.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere i journalen.' WHERE PermissionEntityID=5");
            // IDs 44, 45 and 46 share one pattern for diagnoses, planned lines and completed
            // lines, each also deletable through the bin.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lage ny, endre eller slette en diagnose. kan slette via søppelkassa' WHERE PermissionEntityID=44");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lage ny, endre eller slette en planlagt linje. kan slette via søppelkassa' WHERE PermissionEntityID=45");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lage ny, endre eller slette en utført linje. kan slette via søppelkassa' WHERE PermissionEntityID=46");
            // Row 156 comes from Update1992; its text is about filtering on clinical findings.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å filtrere på kliniske funn i journalen.' WHERE PermissionEntityID=156");
            // ID 47 signs a record line, and the text says a password is needed when the tick is
            // on.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å signere en journallinje, krever passord dersom haken er på.' WHERE PermissionEntityID=47");
            // Not in use, without a period, like IDs 20 and 33.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Ikke i bruk' WHERE PermissionEntityID=148");
            // ID 48 is the record print button that the text of ID 50 relies on.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til utskriftsknappen i journalen.' WHERE PermissionEntityID=48");
            // ID 160 edits document templates in the document handling system.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å endre maler eller lage nye maler under dokumenthåndteringssystemet.' WHERE PermissionEntityID=160");
            // IDs 49 and 50 pair registering a received referral with creating and printing one.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å registrere en mottatt henvisning.' WHERE PermissionEntityID=49");
            // Depends on the print tick, ID 48.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lage og skrive ut en henvisning, krever at haken for utskrift er satt.' WHERE PermissionEntityID=50");
            // IDs 51 and 52 repeat the referral pattern for discharge summaries.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å registrere en mottatt epikrise.' WHERE PermissionEntityID=51");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lage og skrive ut en epikrise' WHERE PermissionEntityID=52");
            // ID 53 records impression-tray sizes from the patient menu.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere str. på avtrykksskjene under «Pasient|Avtrykksskjeer.' WHERE PermissionEntityID=53");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller registrere tannlanradex i journalen.' WHERE PermissionEntityID=54");
            // The double space after the first word is stored as written.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang  til å skifte mellom gammel og ny grafikk. Krever at haken for journalinnstillinger er satt.' WHERE PermissionEntityID=88");
            // ID 130 handles adding, copying and deleting files and scanned documents.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å legge til, kopiere, slette filer og scannede dokumenter' WHERE PermissionEntityID=130");
            // Row 157 comes from Update1994; the text concerns reversing treatment lines.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å tilbakeføre behandlingslinjer i journalen.' WHERE PermissionEntityID=157");
            // Same Sweden-only text as ID 165.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Gjelder kun Sverige.' WHERE PermissionEntityID=169");
            // ID 71 presupposes department setup access, which is ID 73 two lines below.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å endre på avdelingsinnstillinger under «Verktøy|Oppsett denne avdeling|Avdelingsinnstillinger». Forutsetter at du har tilgang til Avdelingsoppsett.' WHERE PermissionEntityID=71");
            // ID 72 grants the all-practitioners setup menu that many of the settings texts point
            // into.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til «Verktøy|Oppsett alle behandlere».' WHERE PermissionEntityID=72");
            // ID 73 grants the department setup menu that ID 71 relies on.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til «Verktøy|Oppsett denne avdeling».' WHERE PermissionEntityID=73");
            // ID 75 grants special functions and one button in the archive query.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til spesialfunksjoner under «Verktøy|Spesialfunksjoner» og tilgang til å bruke knappen «Endre beh. Recall» i arkivspørringen.' WHERE PermissionEntityID=75");
            // ID 77 works inside the special functions menu that ID 75 grants.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å oppdatere forhåndslagrede data under «Verktøy|Spesialfunksjoner».' WHERE PermissionEntityID=77");
            // IDs 150 and 153 activate or deactivate companies and practitioners from the same
            // menu item.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å aktivere/deaktiver firmaer under «Hoved|Velg behandler»' WHERE PermissionEntityID=150");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å aktivere/deaktiver behandlere under «Hoved|Velg behandler»' WHERE PermissionEntityID=153");
            // ID 170 covers reading, creating, editing and deleting nursing homes.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese, slette, endre og lage nytt aldershjem.' WHERE PermissionEntityID=170");
            // ID 178 edits print texts per company or for the whole database.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å endre utskriftstekster per firma eller for alle i basen.' WHERE PermissionEntityID=178");
            // ID 80 opens the access system; role permissions inside it are ID 191 at the end.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til tilgangssystemet under «Verktøy|Tilgangssystem»' WHERE PermissionEntityID=80");
            // ID 81 edits illnesses from the health form's settings.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese eller redigere sykdommer under skiftenøkkelen i helseskjemaet.' WHERE PermissionEntityID=81");
            // ID 97 sets a patient's groups; ID 159 on the next line maintains the groups
            // themselves.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å redigere i tilhører grupper i personalia til pasienten.' WHERE PermissionEntityID=97");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å slette/endre eller legge til nye tilhører grupper.' WHERE PermissionEntityID=159");
            // IDs 101 and 118 read the activity log and the authorisation log.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å se på aktivitetsloggen under «Lister|Aktivitetslogg».' WHERE PermissionEntityID=101");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese autorisasjonsloggen under «Lister|Autorisasjonstildeling».' WHERE PermissionEntityID=118");
            // ID 114 is remote support from the Help menu.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å gå på «Hjelp|Support via fjernstyring».' WHERE PermissionEntityID=114");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til loggen under «Hjelp|Om Opus Dental»' WHERE PermissionEntityID=116");
            // ID 120 governs copying to other programs with Ctrl + C.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å bruke funksjonen med å kopiere over til et annet program, for eksempel til Word ved å bruke hurtigtasten «Ctrl + C».' WHERE PermissionEntityID=120");
            // ID 102 spans several workstations, unlike ID 11 for the current one.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til konfigurere innstillinger for flere arbeidsstasjoner, blant annet «Kopier til» og «Hent fra» knappene under «Verktøy|Oppsett denne arbeidstasjon|Skriverinnstillinger».' WHERE PermissionEntityID=102");
            // ID 108 covers arrival-registration settings.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å kunne endre innstillinger på ankomstregistrereren under «Verktøy|Oppsett alle behandlere|Ankomstregistrerings innstillinger».' WHERE PermissionEntityID=108");
            // IDs 109 to 112 cover price lists, stored record texts, materials and treatment lists
            // in the all-practitioners setup.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese, lage nye, endre eller slette priser og prislister under «Verktøy|Oppsett alle behandlere|Prislister».' WHERE PermissionEntityID=109");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese, lage nye, endre eller slette forhåndslagrede journaltekster under «Verktøy|Oppsett alle behandlere|Forhåndslagrede journaltekster».' WHERE PermissionEntityID=110");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese, lage nye, endre eller slette materialer under «Verktøy|Oppsett alle behandlere|Materialregister».' WHERE PermissionEntityID=111");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til egne eller alle behandlingslister under «Verktøy|Oppsett alle behandlere|Behandlingslister».' WHERE PermissionEntityID=112");
            // ID 126 creates macros in the same setup menu.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å opprette makroer under «Verktøy|Oppsett alle behandlere|Makro»' WHERE PermissionEntityID=126");
            // ID 129 covers pivot reports under the Lists menu.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese og/eller registrere i pivotrapporter under «Lister|Pivotrapporter».' WHERE PermissionEntityID=129");
            // IDs 84, 85 and 86 have short texts that name no menu path.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til knappene Aktiv pasient og Velg' WHERE PermissionEntityID=84");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å importere' WHERE PermissionEntityID=85");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til knappene innstillinger og import' WHERE PermissionEntityID=86");
            // Same text as ID 55 above. Changing one without the other makes the two rows differ.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne arkivspørringen via «Lister|Arkivspørring» eller «Verktøy|Helautomatisk recall».' WHERE PermissionEntityID=89");
            // IDs 90 to 94 act inside the archive query opened by IDs 55 and 89.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å bruke utskriftsknappen i arkivspørringen.' WHERE PermissionEntityID=90");
            // ID 91 is the button for the full-automatic recall that IDs 55 and 89 also mention.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å bruke knappen «Helautomatisk recall» under arkivspørring på egne eller alle pasienter.' WHERE PermissionEntityID=91");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å flette lister med dokumenter.' WHERE PermissionEntityID=92");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å sende epost til en liste med pasienter.' WHERE PermissionEntityID=93");
            // ID 94 sends SMS to the list currently loaded.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å sende SMS til listen man har hentet opp.' WHERE PermissionEntityID=94");
            // IDs 135 to 144 each open one item under the Lists menu.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne overvåkningslisten under «Lister|Overvåkningsliste».' WHERE PermissionEntityID=135");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne statistikken under «Lister|Statistikk».' WHERE PermissionEntityID=136");
            // Rows 137 and 138 come from Update1995; only their text is set here.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne journalstatistikk under «Lister|Journalstatistikk».' WHERE PermissionEntityID=137");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne pasientstatistikk under «Lister|Pasientstatistikk».' WHERE PermissionEntityID=138");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne pasientlojalitet under «Lister|Pasientlojalitet».' WHERE PermissionEntityID=139");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne tannhelsestatistikk under «Lister|Tannhelsestatistikk».' WHERE PermissionEntityID=140");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne timebokstatistikk under «Lister|Timestatistikk».' WHERE PermissionEntityID=141");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne henvisninger og epikriser under «Lister|Henvisn./Epikriser».' WHERE PermissionEntityID=142");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne SMS-listen under «Lister|SMS-liste».' WHERE PermissionEntityID=143");
            // ID 144 shows electronic replies to collective claims sent over the health network.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til elektroniske svar fra HELFO vedr. samleregninger send over Norsk helsenett under «Lister|HELFO applikasjonskvitteringer».' WHERE PermissionEntityID=144");
            // IDs 163 and 164 cover status groups and the statuses themselves.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til endre gruppene i status.' WHERE PermissionEntityID=163");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese og/eller lage en ny eller endre en status.' WHERE PermissionEntityID=164");
            // ID 171 opens the in and out box that IDs 174 to 183 act in.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å åpne inn/utboksen.' WHERE PermissionEntityID=171");
            // IDs 172 and 173 receive identical descriptions.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese, endre, slette og/eller lage ny elektronisk henvisning under skriverikonet i journalen.' WHERE PermissionEntityID=172");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese, endre, slette og/eller lage ny elektronisk henvisning under skriverikonet i journalen.' WHERE PermissionEntityID=173");
            // ID 174 is the inbox counterpart of the record-based referral permissions 172 and
            // 173.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å lese, endre, slette og/eller lage ny elektronisk henvisning i inn/utboksen.' WHERE PermissionEntityID=174");
            // IDs 175 and 176 change status on received and sent referrals.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å endre status på mottatte henvisninger i inn/utboksen.' WHERE PermissionEntityID=175");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å endre status på sendte henvisninger i inn/utboksen.' WHERE PermissionEntityID=176");
            // ID 177 cancels referrals or discharge summaries in the box.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å kansellere henvisninger/epikriser i inn/utboksen.' WHERE PermissionEntityID=177");
            // IDs 179 and 183 handle dialogues in the box.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å endre status på mottatte dialoger i inn/utboksen.' WHERE PermissionEntityID=179");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å svare på en dialog i inn/utboksen.' WHERE PermissionEntityID=183");
            // IDs 180 and 181 print electronic referrals and discharge summaries from either the
            // record or the box.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å skrive ut elektroniske henvisninger både fra journalen og inn/utboksen.' WHERE PermissionEntityID=180");
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å skrive ut elektroniske epikriser både fra journalen og inn/utboksen.' WHERE PermissionEntityID=181");
            // ID 191 sits outside any numeric run because the statements are grouped by area, not
            // sorted by ID.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å endre tilganger på roller under «Verktøy|tilgangssystem|rolleinnstillinger».' WHERE PermissionEntityID=191");
        }
        #endregion // END Opus Server Version 7.1 ****
    }
}
