/*
 * Builds the schema definitions for a group of tables: a NAV sick-leave form, NAV response
 * messages, a code list named NoBehForm, links between payments and EDI messages, communication
 * templates and the journal items made from them, and a history of user-group assignments. Each
 * public method carries an OpusDB attribute and creates one Table. It copies the class member
 * OrderNum into the table, registers the table in objDB.Tables, and then adds the columns, primary
 * key, indexes and foreign keys. Every column, index and foreign key is passed the app version and
 * build it belongs to, so a column added after its table carries a newer pair than the table
 * itself.
 */
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    partial class OpusTables
    {
        #region 2019

        [OpusDB("NoNAV08072019", 12610, OpusAppVer.Opus71, 2750, OPUS.Main.OpusBuild.General)]
        public Table TableNoNAV08072019()
        {
            // One build number is shared by the table and by every column, index and foreign key
            // below. In this method nothing passes its own build, so the whole table reports
            // Opus71 with this build.
            short buildInVersion = 2750;

            Table objTable;
            // The fourth constructor argument is a description string. NoNAVResponseMessage,
            // NoBehForm and lnkBetalingEDI call the same constructor without it.
            objTable = new Table("NoNAV08072019", OpusAppVer.Opus71, buildInVersion, "Table for NAV Sykmelding from 2019");
            // OrderNum comes from a member of this class rather than a literal, and every table
            // method in this file copies it the same way.
            objTable.OrderNum = OrderNum;
            // The table is registered in objDB.Tables right after construction, before its
            // columns, keys and indexes are added. Every method in this file keeps that order.
            objDB.Tables.Add(objTable);//Call here for all tables

            // The ID column is the only column in this table added with two flags, false and true.
            // It is also the column named as the primary key below.
            objTable.Fields.Add("NoNAV08072019ID", FieldType.opInt, false, true, OpusAppVer.Opus71, buildInVersion, "ID of the table");
            // MsgId has its own index below, IX_NoNAV08072019_MsgId, so rows can be found by
            // message id. Nothing here makes it unique.
            objTable.Fields.Add("MsgId", FieldType.opUniqueidentifier, true, OpusAppVer.Opus71, buildInVersion, "Used for replies");
            objTable.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus71, buildInVersion, "User ID when the row was created");
            // Business_ID, Employee_ID and Patient_ID pass false where the form answers pass true.
            // Each one is tied by a foreign key below to ActorID in its own actor table.
            objTable.Fields.Add("Business_ID", FieldType.opInt, false, OpusAppVer.Opus71, buildInVersion, "Business actor ID");
            objTable.Fields.Add("Employee_ID", FieldType.opInt, false, OpusAppVer.Opus71, buildInVersion, "Employee actor ID");
            objTable.Fields.Add("Patient_ID", FieldType.opInt, false, OpusAppVer.Opus71, buildInVersion, "Patient actor ID");
            // RegDate is the only date column in this table passed false. Every form date from
            // Field_0 onward passes true.
            objTable.Fields.Add("RegDate", FieldType.opSmallDateTime, false, OpusAppVer.Opus71, buildInVersion, "Registration date");
            // BarCode is text of up to 50 characters; its description says the value goes into the
            // xml.
            objTable.Fields.Add("BarCode", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Strekkode, used in the xml");
            // Column names from Field_0 onward follow the point numbers of the form. For example,
            // Field_13_3's description asks for normal weekly hours at the employer named in point
            // 2.2, and Field_2_2 is the employer column.
            objTable.Fields.Add("Field_0", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Når det legemeldte fraværet startet");
            objTable.Fields.Add("Field_1_1_1", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Etternavn");
            objTable.Fields.Add("Field_1_1_2", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Fornavn");
            objTable.Fields.Add("Field_1_2", FieldType.opVarchar, 12, true, OpusAppVer.Opus71, buildInVersion, "Fødselsnummer");
            objTable.Fields.Add("Field_1_3", FieldType.opVarchar, 30, true, OpusAppVer.Opus71, buildInVersion, "Telefon");
            objTable.Fields.Add("Field_1_4", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Navn på pasientens fastlege");
            objTable.Fields.Add("Field_1_5", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "NAV-kontor");
            // Answers chosen from an enum are stored twice: Field_2_1 keeps the NavEmployersCount
            // value as an int and Field_2_1_1 keeps its text. Field_3_1_1, Field_3_2_1 and
            // Field_3_3_1 use the same int-plus-text pairing. The schema itself does nothing to
            // keep each pair in agreement.
            objTable.Fields.Add("Field_2_1", FieldType.opInt, true, OpusAppVer.Opus71, buildInVersion, "Pasienten har, From enum NavEmployersCount.");
            objTable.Fields.Add("Field_2_1_1", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Pasienten har, texten.");
            objTable.Fields.Add("Field_2_2", FieldType.opVarchar, 100, true, OpusAppVer.Opus71, buildInVersion, "Arbeidsgiver for denne sykmeldingen");
            objTable.Fields.Add("Field_2_3", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Yrke eller stilling for dette arbeidsforholdet");
            objTable.Fields.Add("Field_2_4", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Stillingsprosent");
            // The main diagnosis is split into code system, code and diagnosis text. Section 3.2
            // repeats that split for secondary diagnoses, but only once, so these columns hold a
            // single secondary diagnosis.
            objTable.Fields.Add("Field_3_1_1", FieldType.opInt, true, OpusAppVer.Opus71, buildInVersion, "Hoveddiagnose - Kodesystem. From enum NavCodeSystem.");
            objTable.Fields.Add("Field_3_1_1_1", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Hoveddiagnose - Kodesystem, texten.");
            objTable.Fields.Add("Field_3_1_2", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Hoveddiagnose - Kode");
            objTable.Fields.Add("Field_3_1_3", FieldType.opVarchar, 100, true, OpusAppVer.Opus71, buildInVersion, "Hoveddiagnose - Diagnose");
            objTable.Fields.Add("Field_3_2_1", FieldType.opInt, true, OpusAppVer.Opus71, buildInVersion, "Bidiagnoser - Kodesystem. From enum NavCodeSystem.");
            objTable.Fields.Add("Field_3_2_1_1", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Bidiagnoser - Kodesystem, texten.");
            objTable.Fields.Add("Field_3_2_2", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Bidiagnoser - Kode");
            objTable.Fields.Add("Field_3_2_3", FieldType.opVarchar, 100, true, OpusAppVer.Opus71, buildInVersion, "Bidiagnoser - Diagnose");
            objTable.Fields.Add("Field_3_3_1", FieldType.opInt, true, OpusAppVer.Opus71, buildInVersion, "Lovfestet fraværssgrunn, from enum NavOtherCause.");
            objTable.Fields.Add("Field_3_3_1_1", FieldType.opVarchar, 150, true, OpusAppVer.Opus71, buildInVersion, "Lovfestet fraværssgrunn, texten.");
            objTable.Fields.Add("Field_3_3_2", FieldType.opVarchar, 150, true, OpusAppVer.Opus71, buildInVersion, "Beskriv fraværsgrunn (valgfritt)");
            // Section 3 records each yes/no question as one bit column. Section 13 instead uses a
            // separate Ja bit and Nei bit for some questions.
            objTable.Fields.Add("Field_3_4", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Sykdommen er svangerskapsrelatert");
            objTable.Fields.Add("Field_3_5", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Sykmeldingen kan skyldes en yrkesskade eller yrkessykdom");
            objTable.Fields.Add("Field_3_6", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Eventuell skadedato");
            objTable.Fields.Add("Field_3_7", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Det er påtrengende nødvendig");
            // Section 4 stores each period as a from/to date pair, with f.o.m and t.o.m meaning
            // from and to, both days included. Points 4.1 to 4.5 each have their own pair, and the
            // schema checks neither the order of the two dates nor overlaps between periods.
            objTable.Fields.Add("Field_4_1_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan benytte avventende sykmelding f.o.m");
            objTable.Fields.Add("Field_4_1_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan benytte avventende sykmelding t.o.m");
            // Field_4_1_3 passes length 0 to the sized text overload, as do the free-text fields
            // Field_5_1_1, Field_7_1 and Field_9_1. All other text columns pass a positive length.
            // How 0 is turned into a column size is decided inside Fields.Add.
            objTable.Fields.Add("Field_4_1_3", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, buildInVersion, "Innspill til arbeidsgiver om tilrettelegging");
            objTable.Fields.Add("Field_4_2_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan være delvis i arbeid (gradert sykmelding) f.o.m");
            objTable.Fields.Add("Field_4_2_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan være delvis i arbeid (gradert sykmelding) t.o.m");
            // The sick-leave grade is stored as text of up to 10 characters, not as a number. A
            // value such as "50" is kept as typed and is not range-checked.
            objTable.Fields.Add("Field_4_2_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus71, buildInVersion, "Oppgi grad for sykmelding");
            objTable.Fields.Add("Field_4_2_4", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan være i delvis arbeid ved bruk av reisetilskudd");
            objTable.Fields.Add("Field_4_3_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan ikke være i arbeid (100 prosent sykmelding) f.o.m");
            objTable.Fields.Add("Field_4_3_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan ikke være i arbeid (100 prosent sykmelding) t.o.m");
            objTable.Fields.Add("Field_4_3_3", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Medisinske årsaker hindrer arbeidsrelatert aktivitet");
            objTable.Fields.Add("Field_4_3_4", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Og forhold på arbeidsplassen vanskeliggjør arbeidsrelatert aktivitet");
            objTable.Fields.Add("Field_4_4_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan ikke være i arbeid på behandlingsdager f.o.m");
            objTable.Fields.Add("Field_4_4_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan ikke være i arbeid på behandlingsdager t.o.m");
            // The days-per-week count is also stored as text, so it gets the same lack of range
            // checking as the grade in Field_4_2_3.
            objTable.Fields.Add("Field_4_4_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus71, buildInVersion, "Oppgi antall dager i uken i perioden");
            objTable.Fields.Add("Field_4_5_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan være i fullt arbeid ved bruk av reisetilskudd f.o.m");
            objTable.Fields.Add("Field_4_5_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Pasienten kan være i fullt arbeid ved bruk av reisetilskudd t.o.m");
            // Field_5_1 is a single bit; the free-text note that goes with it is in Field_5_1_1.
            objTable.Fields.Add("Field_5_1", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Pasienten er 100 prosent arbeidsfør etter denne perioden");
            objTable.Fields.Add("Field_5_1_1", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, buildInVersion, "Beskriv eventuelle hensyn som må tas på arbeidsplassen");
            objTable.Fields.Add("Field_7_1", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, buildInVersion, "Tilrettelegging eller hensyn som bør tas på arbeidsplassen");
            objTable.Fields.Add("Field_7_2", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, buildInVersion, "Tiltak i regi av NAV. Beskriv.");
            objTable.Fields.Add("Field_7_3", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, buildInVersion, "Eventuelle andre innspill til NAV. Beskriv.");
            // Field_8_1 records whether help from NAV is wanted, and Field_8_2 holds up to 300
            // characters describing it.
            objTable.Fields.Add("Field_8_1", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Ønskes bistand fra NAV nå");
            objTable.Fields.Add("Field_8_2", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, buildInVersion, "Beskriv nærmere");
            objTable.Fields.Add("Field_9_1", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, buildInVersion, "Andre innspill til arbeidsgiver");
            // The backdating date and its reason are independent nullable columns, so either can
            // be filled without the other.
            objTable.Fields.Add("Field_11_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Hvis denne sykmeldingen er tilbakedatert, oppgi dato");
            objTable.Fields.Add("Field_11_2", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, buildInVersion, "Pasienten har ikke kunnet ivareta egne intresser. Begrunn");
            // The practitioner's name, HPR number, phone and address are copied onto the form row
            // as text. No foreign key links them to another table.
            objTable.Fields.Add("Field_12_2", FieldType.opVarchar, 100, true, OpusAppVer.Opus71, buildInVersion, "Sykmelders navn");
            objTable.Fields.Add("Field_12_4", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "HPR-nummer");
            objTable.Fields.Add("Field_12_5", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, buildInVersion, "Telefon");
            objTable.Fields.Add("Field_12_6", FieldType.opVarchar, 100, true, OpusAppVer.Opus71, buildInVersion, "Adresse");
            // Each work-status choice in point 13.1 has its own bit, so any number of them can be
            // set at once. Field_13_1_8 holds up to 20 characters of text for the Annet choice.
            objTable.Fields.Add("Field_13_1_1", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Arbeidstaker");
            objTable.Fields.Add("Field_13_1_2", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Arbeidsledig");
            objTable.Fields.Add("Field_13_1_3", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Selvstendig næringsdriv");
            objTable.Fields.Add("Field_13_1_4", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Jordbruker/fisker/reindriftsutøver");
            objTable.Fields.Add("Field_13_1_5", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Selvst. næringsdr. dagmamma");
            objTable.Fields.Add("Field_13_1_6", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Frilanser");
            objTable.Fields.Add("Field_13_1_7", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Annet");
            objTable.Fields.Add("Field_13_1_8", FieldType.opVarchar, 20, true, OpusAppVer.Opus71, buildInVersion, "Hvis annet, oppgi hva");
            objTable.Fields.Add("Field_13_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Oppgi første fraværsdag");
            objTable.Fields.Add("Field_13_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus71, buildInVersion, "Hva utgjør normal arbeidstid hos arbeidsgiver nevnt i punkt 2.2. Antall timer per uke");
            objTable.Fields.Add("Field_13_4", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Er du sykmeldt i flere arbeidsforhold");
            // Yes/no questions in section 13 use two bits, for example Field_13_5_1 for Ja and
            // Field_13_5_2 for Nei. Both, one or neither can be set, because no rule in the schema
            // ties them together.
            objTable.Fields.Add("Field_13_5_1", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Har du utført arbeid hos arbeidsgiver - Ja");
            objTable.Fields.Add("Field_13_5_2", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Har du utført arbeid hos arbeidsgiver - Nei");
            objTable.Fields.Add("Field_13_5_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus71, buildInVersion, "Evt. hvor mange timer per uke");
            objTable.Fields.Add("Field_13_6", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "Arbeidsfør fra og med");
            objTable.Fields.Add("Field_13_7_1", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Har du avviklet - Ja");
            objTable.Fields.Add("Field_13_7_2", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Har du avviklet - Nei");
            // Point 13.8 and point 13.13 each store a from/to period. Their descriptions are the
            // same text, so the column name is the only way to tell them apart.
            objTable.Fields.Add("Field_13_8_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "tidsrom - f.o.m");
            objTable.Fields.Add("Field_13_8_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "tidsrom - t.o.m");
            objTable.Fields.Add("Field_13_9", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Har du arbeid utenfor Norge");
            objTable.Fields.Add("Field_13_10", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Har du midlertidig arbeid i Norge");
            objTable.Fields.Add("Field_13_11", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Er du bosatt i utlandet");
            objTable.Fields.Add("Field_13_12_1", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Skal du oppholde deg i utlandet - Ja");
            objTable.Fields.Add("Field_13_12_2", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Skal du oppholde deg i utlandet - Nei");
            objTable.Fields.Add("Field_13_13_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "tidsrom - f.o.m");
            objTable.Fields.Add("Field_13_13_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, buildInVersion, "tidsrom - t.o.m");
            objTable.Fields.Add("Field_13_14_1", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Mottar du lønn fra arbeidsgiver - Ja");
            objTable.Fields.Add("Field_13_14_2", FieldType.opBit, true, OpusAppVer.Opus71, buildInVersion, "Mottar du lønn fra arbeidsgiver - Nei");
            // This Dato column is varchar of up to 20 characters, unlike the other dates, which
            // are smalldatetime. It keeps whatever text is written into it, with no date check.
            objTable.Fields.Add("Field_13_15", FieldType.opVarchar, 20, true, OpusAppVer.Opus71, buildInVersion, "Dato");

            // The primary key is named first and its column is added next. The name is built as
            // PK_ plus the table name plus the key column.
            objTable.PrimaryKey.Add("PK_NoNAV08072019_NoNAV08072019ID");
            objTable.PrimaryKey.Fields.Add("NoNAV08072019ID");

            // The index takes a name, a flag, a version and build, and an array of columns; here
            // the array holds the single column MsgId.
            objTable.Indexes.Add("IX_NoNAV08072019_MsgId", false, OpusAppVer.Opus71, buildInVersion, new string[] { "MsgId" });

            // Each foreign key passes the constraint name, the local column, the referenced table
            // and the referenced column. User_ID points to User.UserID. The three actor columns
            // point to ActorID in BusinessActor, EmployeeActor and PatientActor.
            objTable.ForeignKeys.Add("FK_NoNAV08072019_User_ID", "User_ID", "User", "UserID", OpusAppVer.Opus71, buildInVersion);
            objTable.ForeignKeys.Add("FK_NoNAV08072019_Business_ID", "Business_ID", "BusinessActor", "ActorID", OpusAppVer.Opus71, buildInVersion);
            objTable.ForeignKeys.Add("FK_NoNAV08072019_Employee_ID", "Employee_ID", "EmployeeActor", "ActorID", OpusAppVer.Opus71, buildInVersion);
            objTable.ForeignKeys.Add("FK_NoNAV08072019_Patient_ID", "Patient_ID", "PatientActor", "ActorID", OpusAppVer.Opus71, buildInVersion);

            // Returns the same object that was added to objDB.Tables near the top of the method.
            return objTable;
        }

        #endregion

        #region 2018

        [OpusDB("NoNAVResponseMessage", 12601, OpusAppVer.Opus62, 1556, OPUS.Main.OpusBuild.General)]
        public Table TableNoNAVResponseMessage()
        {
            // This buildInVersion of 0 is passed to the table and to every column and index below.
            short buildInVersion = 0;

            Table objTable;
            objTable = new Table("NoNAVResponseMessage", OpusAppVer.Opus62, buildInVersion);
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);//Call here for all tables

            // The GUID key passes false, false. Every other key column in this file passes false,
            // true.
            objTable.Fields.Add("NoNAVResponseMessageGUID", FieldType.opUniqueidentifier, false, false, OpusAppVer.Opus62, buildInVersion);
            // The default is SQL Server expression text, and NEWID() gives each inserted row that
            // lacks a key a new GUID.
            objTable.Fields["NoNAVResponseMessageGUID"].Default = "(newid())";
            objTable.Fields.Add("BirthDate", FieldType.opDateTime, true, false, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("PersonalNo", FieldType.opVarchar, 15, true, OpusAppVer.Opus62, buildInVersion);
            // MessageGUID is text of up to 50 characters here, while lnkBetalingEDI.MessageGUID is
            // a uniqueidentifier. Comparing the two needs a conversion.
            objTable.Fields.Add("ExternalMessageTypeId", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("MessageGUID", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, buildInVersion);
            // RefToParentGUID and RefToConversationGUID have no foreign keys. Only RefToParentGUID
            // gets an index below.
            objTable.Fields.Add("RefToParentGUID", FieldType.opUniqueidentifier, true, false, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("RefToConversationGUID", FieldType.opUniqueidentifier, true, false, OpusAppVer.Opus62, buildInVersion);
            // The message itself is kept in an XML-typed column, with the date, sender, receiver
            // and status held in separate columns beside it.
            objTable.Fields.Add("xmlMessage", FieldType.opXML, true, false, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("MessageDate", FieldType.opSmallDateTime, true, false, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("SenderTopOrg", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("SenderPerson", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("ReceiverTopOrg", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("ReceiverPerson", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, buildInVersion);
            // ApprecStatus is free text of up to 50 characters. It is indexed below, so rows can
            // be filtered by status.
            objTable.Fields.Add("ApprecStatus", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, buildInVersion);

            objTable.PrimaryKey.Add("PK_NoNAVResponseMessageGUID");
            objTable.PrimaryKey.Fields.Add("NoNAVResponseMessageGUID");

            objTable.Indexes.Add("IX_RefToParentGUID", false, OpusAppVer.Opus62, buildInVersion, new string[] { "RefToParentGUID" });
            objTable.Indexes.Add("IX_ApprecStatus", false, OpusAppVer.Opus62, buildInVersion, new string[] { "ApprecStatus" });

            return objTable;
        }

        [OpusDB("NoBehForm", 12602, OpusAppVer.Opus62, 1584, OPUS.Main.OpusBuild.General)]
        public Table TableNoBehForm()
        {
            // Only the first six columns and the first two indexes use this build. The date
            // columns and their indexes pass Opus71 and 2594 directly.
            short buildInVersion = 1584;

            Table objTable;
            objTable = new Table("NoBehForm", OpusAppVer.Opus62, buildInVersion);
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);//Call here for all tables

            objTable.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus62, buildInVersion);
            // Kode allows 5 characters and has an index below. Nothing in the schema makes it
            // unique.
            objTable.Fields.Add("Kode", FieldType.opVarchar, 5, true, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("Tekst", FieldType.opVarchar, 255, true, OpusAppVer.Opus62, buildInVersion);
            // Prosent and Fordeling are plain nullable ints with no range limits declared.
            objTable.Fields.Add("Prosent", FieldType.opInt, true, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("Fordeling", FieldType.opInt, true, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("SortKey", FieldType.opInt, true, OpusAppVer.Opus62, buildInVersion);
            // FraDato and TilDato were added at Opus71 build 2594, after the table's own Opus62
            // build. They therefore pass that pair instead of buildInVersion, and their indexes
            // below use the same pair.
            objTable.Fields.Add("FraDato", FieldType.opDateTime, true, OpusAppVer.Opus71, 2594);
            objTable.Fields.Add("TilDato", FieldType.opDateTime, true, OpusAppVer.Opus71, 2594);

            objTable.PrimaryKey.Add("PK_NoBehFormID");
            objTable.PrimaryKey.Fields.Add("ID");

            // SortKey is indexed apart from Kode, so rows can be read in sort order without going
            // through the code index.
            objTable.Indexes.Add("IX_NoBehForm_Kode", false, OpusAppVer.Opus62, buildInVersion, new string[] { "Kode" });
            objTable.Indexes.Add("IX_NoBehForm_SortKey", false, OpusAppVer.Opus62, buildInVersion, new string[] { "SortKey" });
            objTable.Indexes.Add("IX_NoBehForm_FraDato", false, OpusAppVer.Opus71, 2594, new string[] { "FraDato" });
            objTable.Indexes.Add("IX_NoBehForm_TilDato", false, OpusAppVer.Opus71, 2594, new string[] { "TilDato" });

            return objTable;
        }

        [OpusDB("lnkBetalingEDI", 12603, OpusAppVer.Opus62, 1584, OPUS.Main.OpusBuild.General)]
        public Table TablelnkBetalingEDI()
        {
            // The ID, BetalingID, MessageGUID, EDIStatus and ToDisk columns and the MessageGUID
            // index use this build. The rest pass Opus71 and 2223.
            short buildInVersion = 1584;

            Table objTable;
            objTable = new Table("lnkBetalingEDI", OpusAppVer.Opus62, buildInVersion);
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);//Call here for all tables

            objTable.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus62, buildInVersion);
            // BetalingID is added with the two-flag overload, true and false, and has no foreign
            // key. Its index only arrives with Opus71 build 2223.
            objTable.Fields.Add("BetalingID", FieldType.opInt, true, false, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields.Add("MessageGUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus62, buildInVersion);
            // EDIStatus holds at most 2 characters.
            objTable.Fields.Add("EDIStatus", FieldType.opVarchar, 2, true, OpusAppVer.Opus62, buildInVersion);
            // ToDisk passes false and gets the default "0" right after, so an insert that leaves
            // it out still gets a value.
            objTable.Fields.Add("ToDisk", FieldType.opBit, false, OpusAppVer.Opus62, buildInVersion);
            objTable.Fields["ToDisk"].Default = "0";
            // RefID was added at Opus71 build 2223. Like ToDisk, it passes false and has its
            // default "0" set on the next line.
            objTable.Fields.Add("RefID", FieldType.opInt, false, OpusAppVer.Opus71, 2223);
            objTable.Fields["RefID"].Default = "0";
            // ApprecSource belongs to the same build as RefID, and both get their own indexes
            // below.
            objTable.Fields.Add("ApprecSource", FieldType.opVarchar, 10, true, OpusAppVer.Opus71, 2223);

            objTable.PrimaryKey.Add("PK_lnkBetalingEDI_ID");
            objTable.PrimaryKey.Fields.Add("ID");

            objTable.Indexes.Add("IX_lnkBetalingEDI_MessageGUID", false, OpusAppVer.Opus62, buildInVersion, new string[] { "MessageGUID" });
            // Three of the four indexes here belong to build 2223, not to the table's first build.
            objTable.Indexes.Add("IX_lnkBetalingEDI_BetalingID", false, OpusAppVer.Opus71, 2223, new string[] { "BetalingID" });
            objTable.Indexes.Add("IX_lnkBetalingEDI_RefID", false, OpusAppVer.Opus71, 2223, new string[] { "RefID" });
            objTable.Indexes.Add("IX_lnkBetalingEDI_ApprecSource", false, OpusAppVer.Opus71, 2223, new string[] { "ApprecSource" });

            return objTable;
        }

        [OpusDB("CommunicationTemplate", 12604, OpusAppVer.Opus62, 1604, OPUS.Main.OpusBuild.General)]
        public Table TableCommunicationTemplate()
        {
            // The key, timestamp, name, date, user, actor and type columns plus TemplateContent
            // use this build. TemplateNo, TemplateContentXML and Active pass their own later
            // version and build.
            short buildInVersion = 1604;
            // The object initializer sets OrderNum in the same statement, which has the same
            // effect as the separate assignment used in the other methods.
            Table objTable = new Table("CommunicationTemplate", OpusAppVer.Opus62, buildInVersion, "Table for communication templates") { OrderNum = OrderNum };
            objDB.Tables.Add(objTable);//Call here for all tables

            // The GUID key is added with false, true, like the int keys elsewhere. No default
            // expression is set for it, unlike NoNAVResponseMessageGUID.
            objTable.Fields.Add("CommunicationTemplateGUID", FieldType.opUniqueidentifier, false, true, OpusAppVer.Opus62, buildInVersion, "ID of the table");
            // This column uses the timestamp type. In SQL Server, the server writes a new value to
            // such a column on every insert or update.
            objTable.Fields.Add("TS_CommunicationTemplate", FieldType.opTimestamp, false, OpusAppVer.Opus62, buildInVersion, "Timestamp");
            objTable.Fields.Add("TemplateName", FieldType.opVarchar, 50, false, OpusAppVer.Opus62, buildInVersion, "Name of the template");
            objTable.Fields.Add("CreationDate", FieldType.opDateTime, false, OpusAppVer.Opus62, buildInVersion, "Date and time when the template was created");
            objTable.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus62, buildInVersion, "Which user was logged in when row was created");
            objTable.Fields.Add("Business_ID", FieldType.opInt, true, OpusAppVer.Opus62, buildInVersion, "The ActorId of the business. Refers to BusinessActor::ActorID");
            // Its description says 0 means no employee is selected, so 0 rather than null marks
            // that case. No foreign key is declared for Employee_ID or Business_ID.
            objTable.Fields.Add("Employee_ID", FieldType.opInt, true, OpusAppVer.Opus62, buildInVersion, "The ActorId of the employee. Refers to EmployeeActor::ActorID. If 0 then no employee is selected.");
            // TemplateType codes 1 to 4 are listed only in this description. CommunicationType in
            // DentalRecordCommunicationItem repeats the same list.
            objTable.Fields.Add("TemplateType", FieldType.opTinyInt, true, OpusAppVer.Opus62, buildInVersion, "Value for describing the template: 1 - Standard, 2 - Other recipient, 3 - Schedular, 4 - Absentee letter");
            // This overload takes the default "1" as an argument, where Active below sets Default
            // afterward.
            objTable.Fields.Add("TemplateFormat", FieldType.opTinyInt, false, "1", OpusAppVer.Opus62, buildInVersion, "Value for describing the printout format of the communicationtemplate: 1 - Letter window on left side, 2 - Letter window on right side, 3 - Standard, 4 - PM, 5 - Recall cards");
            objTable.Fields.Add("TemplateNo", FieldType.opInt, true, OpusAppVer.Opus71, 2745, "Used for absentee letter to identify the template in the journal (in CodeY).");
            // After the description, this column passes a second version and build, Opus70 and
            // 1724. It is the same pair used to add TemplateContentXML on the next line.
            objTable.Fields.Add("TemplateContent", FieldType.opVarbinary, 8000, true, OpusAppVer.Opus62, buildInVersion, "[Depreceated]", OpusAppVer.Opus70, 1724); //This column is no longer used since xml exists in TemplateContentXML Opus70 build 1724
            objTable.Fields.Add("TemplateContentXML", FieldType.opXML, true, OpusAppVer.Opus70, 1724, "Template content in xml format");
            // Active was added at Opus71 build 2782, and its default "1" is set on the next line.
            objTable.Fields.Add("Active", FieldType.opBit, false, OpusAppVer.Opus71, 2782, "Template visibility: 0 = inactive/hiden template, 1 = active template");
            objTable.Fields["Active"].Default = "1";

            // The primary key is the only key on this table; no index or foreign key is declared.
            objTable.PrimaryKey.Add("PK_CommunicationTemplateGUID");
            objTable.PrimaryKey.Fields.Add("CommunicationTemplateGUID");
            return objTable;
        }

        [OpusDB("DentalRecordCommunicationItem", 12605, OpusAppVer.Opus62, 1604, OPUS.Main.OpusBuild.General)]
        public Table TableDentalRecordCommunicationItem()
        {
            // The key, timestamp, record id, template reference, name, type and
            // CommunicationContent columns use this build. Only CommunicationContentXML passes
            // Opus70 and 1724.
            short buildInVersion = 1604;
            Table objTable = new Table("DentalRecordCommunicationItem", OpusAppVer.Opus62, buildInVersion, "Table for ") { OrderNum = OrderNum };
            objDB.Tables.Add(objTable);//Call here for all tables

            objTable.Fields.Add("DentalRecordCommunicationItemGUID", FieldType.opUniqueidentifier, false, true, OpusAppVer.Opus62, buildInVersion, "ID of the table");
            objTable.Fields.Add("TS_DentalRecordCommunicationItem", FieldType.opTimestamp, false, OpusAppVer.Opus62, buildInVersion, "Timestamp");
            // DentalRecord_ID is indexed below but has no foreign key, even though its description
            // names Journal::ID as the target.
            objTable.Fields.Add("DentalRecord_ID", FieldType.opInt, false, OpusAppVer.Opus62, buildInVersion, "ID of the journal row. Refers to Journal::ID");
            // The template reference is nullable, with no index and no foreign key.
            objTable.Fields.Add("CommunicationTemplate_GUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus62, buildInVersion, "ID of the communication template. Refers to CommunicationTemplate::CommunicationTemplateGUID");
            // CommunicationName allows 10 characters, while CommunicationTemplate.TemplateName
            // allows 50.
            objTable.Fields.Add("CommunicationName", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, buildInVersion, "Communication teplate name");
            objTable.Fields.Add("CommunicationType", FieldType.opTinyInt, true, OpusAppVer.Opus62, buildInVersion, "Communication template type 1 - Standard, 2 - Other recipient, 3 - Schedular, 4 - Absentee letter");
            objTable.Fields.Add("CommunicationContent", FieldType.opVarbinary, 8000, true, OpusAppVer.Opus62, buildInVersion, "[Depreceated] Communication item"); //This column is no longer used since xml exists in CommunicationContentXML Opus70 build 1724
            // The XML column arrives at Opus70 build 1724, the same pair at which
            // CommunicationTemplate gets TemplateContentXML.
            objTable.Fields.Add("CommunicationContentXML", FieldType.opXML, true, OpusAppVer.Opus70, 1724, "Communication item in xml format");

            objTable.PrimaryKey.Add("PK_DentalRecordCommunicationItemGUID");
            objTable.PrimaryKey.Fields.Add("DentalRecordCommunicationItemGUID");

            // The one index lets all items for one journal row be found by DentalRecord_ID.
            objTable.Indexes.Add("IX_DentalRecordCommunicationItem_DentalRecord_ID", false, OpusAppVer.Opus62, buildInVersion, new string[] { "DentalRecord_ID" });
            return objTable;
        }

        [OpusDB("AuthorizationAssignment", 15000, OpusAppVer.Opus62, 1642, OPUS.Main.OpusBuild.General)]
        public Table TableAuthorizationAssignment()
        {
            // Every column in this table uses this build.
            short buildInVersion = 1642;

            Table objTable;
            objTable = new Table("AuthorizationAssignment", OpusAppVer.Opus62, buildInVersion, "Table for history of user group assignment");
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);//Call here for all tables

            objTable.Fields.Add("Id", FieldType.opInt, false, true, OpusAppVer.Opus62, buildInVersion, "ID of the table");
            // Each user in a row is stored both as an id and as a name copied as text. There are
            // no foreign keys, so the name stays as written even if the User row changes later.
            objTable.Fields.Add("AssignedToUser_Id", FieldType.opInt, false, OpusAppVer.Opus62, buildInVersion, "ID of the user that received the group assignment. Refers to User::UserID");
            objTable.Fields.Add("AssignedToUserName", FieldType.opVarchar, 50, false, OpusAppVer.Opus62, buildInVersion, "Name of the user that received the group assignment");
            // The description gives 0 as the value for an assignment made from the login window,
            // so 0 here does not point to a real user.
            objTable.Fields.Add("AssignedByUser_Id", FieldType.opInt, false, OpusAppVer.Opus62, buildInVersion, "ID of the user who did the group assignment (0 - assgnment was done from login window). Refers to User::UserID");
            objTable.Fields.Add("AssignedByUserName", FieldType.opVarchar, 50, false, OpusAppVer.Opus62, buildInVersion, "Name of the user did the group assignment. Empty means it was done from login window");
            objTable.Fields.Add("UserGroupName", FieldType.opVarchar, 50, false, OpusAppVer.Opus62, buildInVersion, "Name of the assigned user group");
            objTable.Fields.Add("UserGroupGUID", FieldType.opUniqueidentifier, false, OpusAppVer.Opus62, buildInVersion, "GUID of the assigned user group. Referes to UserGroup::UserGroupGUID");
            objTable.Fields.Add("EndedByUserName", FieldType.opVarchar, 50, false, OpusAppVer.Opus62, buildInVersion, "Name of the user who inactivated the assignment of the user group");
            // The end of an assignment is shown three ways: EndedbyUserId (-1 while still open),
            // DateEnded (a far-future date while still active) and the Active bit. Anyone changing
            // one of them should keep the other two consistent.
            objTable.Fields.Add("EndedbyUserId", FieldType.opInt, false, OpusAppVer.Opus62, buildInVersion, "ID of the user who inactivated assignment (-1 - not ended). Refers to User::UserID");
            objTable.Fields.Add("DateAssigned", FieldType.opDateTime, true, OpusAppVer.Opus62, buildInVersion, "Date and time when assignemt was done");
            objTable.Fields.Add("DateEnded", FieldType.opDateTime, true, OpusAppVer.Opus62, buildInVersion, "Date and time when assigment was inactivated. Default date is 9999-12-31 23:59:59:997 means active.");
            // EventId uses the codes listed in its description to tell activations from
            // deactivations.
            objTable.Fields.Add("EventId", FieldType.opInt, false, OpusAppVer.Opus62, buildInVersion, "EventID for assigment: 4601 - activation, 4621 - deactivation");
            // BusinessId is 0 for assignments made from the login window; otherwise it holds the
            // active business's actor id.
            objTable.Fields.Add("BusinessId", FieldType.opInt, false, OpusAppVer.Opus62, buildInVersion, "ID of the active business when assigment was done (0 - authorization was done from login window). Refers to MainActor::ActorID");
            objTable.Fields.Add("Active", FieldType.opBit, false, OpusAppVer.Opus62, buildInVersion, "Indicates if assigment is active (1) or inactive (0)");

            // Only Id is keyed. No index or foreign key is declared for the user, group or
            // business columns.
            objTable.PrimaryKey.Add("PK_AuthorizationAssignment");
            objTable.PrimaryKey.Fields.Add("Id");

            return objTable;
        }

        #endregion
    }
}
