/*
 * Builds the schema definitions of two database tables, Pasient and Payments, inside the partial
 * OpusTables class. Each method creates a Table, gives it the enclosing object's OrderNum, adds it
 * to the shared objDB.Tables collection, then adds columns, a primary key and indexes to it and
 * returns it. Both methods read objDB and OrderNum from the enclosing class, so objDB must already
 * exist when either is called or the Add call throws. Neither method calls the other, and either
 * can run first.
 */
using System;
using OPUS.DataAccess;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusTables
    {
        /// <summary>
        /// The attribute repeats the table name, Opus51 and phase 0x0000 that the constructor below
        /// also receives, plus a number (10280 here, 10285 for Payments) and OpusBuild.General. The
        /// trailing Opus51 and 10000 match the last two constructor arguments, so a change on one
        /// side needs the same change on the other.
        /// </summary>
        [OpusDB("Pasient", 10280, OpusAppVer.Opus51, 0x0000, OPUS.Main.OpusBuild.General, OpusAppVer.Opus51, 10000)]
        public Table TablePasient()
        {
            Table objTable;
            short iPhase = 0x0000; //if equal or greater than current Opus50.DBBuild-value

            // The empty string takes the place where Payments passes a description text. This
            // overload also takes a second version and the value 10000, which the Payments
            // constructor call does not pass.
            objTable = new Table("Pasient", OpusAppVer.Opus51, 0x0000, "", OpusAppVer.Opus51, 10000);
            // The table takes whatever OrderNum the enclosing object holds at the time of the
            // call, so that value must be set before this method runs.
            objTable.OrderNum = this.OrderNum;
            // The table goes into objDB.Tables before any column is added, and the same object is
            // filled in afterwards and returned at the end.
            objDB.Tables.Add(objTable);

            // ID is the only column here added with two boolean arguments, and it is also the
            // single primary key column set at the end of the method.
            objTable.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus51, iPhase);
            // Most non-bit columns pass true as the flag before the version, while every bit
            // column passes false and then gets a Default of "0". A new bit column should follow
            // the same two-line pattern.
            objTable.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Code1", FieldType.opInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Code2", FieldType.opInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Code3", FieldType.opInt, true, OpusAppVer.Opus51, iPhase);
            // For varchar columns the number after the type is the length, e.g. Postnr takes 5
            // characters and Kommune 4. A value longer than that will not fit the column.
            objTable.Fields.Add("String1", FieldType.opVarchar, 15, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Title", FieldType.opVarchar, 30, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Navn", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Fornavn", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Initials", FieldType.opVarchar, 3, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("UserLevel", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("OwnedByID", FieldType.opInt, true, OpusAppVer.Opus51, iPhase);
            // Private follows the bit-column pattern: it passes false, and the next line sets its
            // Default to "0" by indexing Fields with the same name. The name in both lines must
            // match, or the indexer looks up a different field.
            objTable.Fields.Add("Private", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["Private"].Default = "0";
            objTable.Fields.Add("Enterprise", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["Enterprise"].Default = "0";
            objTable.Fields.Add("EnterpriseNo", FieldType.opVarchar, 15, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("PersNr", FieldType.opVarchar, 16, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("GammeltEtternavn", FieldType.opVarchar, 30, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("OrgEtternavn", FieldType.opVarchar, 30, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Adr1", FieldType.opVarchar, 40, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Adr2", FieldType.opVarchar, 40, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Adr3", FieldType.opVarchar, 40, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Postnr", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Kommune", FieldType.opVarchar, 4, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("CountryCode", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("YrkeArbeidssted", FieldType.opVarchar, 60, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Foresatt1", FieldType.opVarchar, 40, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Foresatt2", FieldType.opVarchar, 40, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("HenvistAv", FieldType.opVarchar, 40, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("AvtrykkOver", FieldType.opVarchar, 1, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("AvtrykkUnder", FieldType.opVarchar, 1, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("TlfPrivat", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Mobil", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("TlfArbeid", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Fax", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("EMail1", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("AarsakSluttet", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Referanse", FieldType.opVarchar, 35, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("FDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RegDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("SisteEndring", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("SisteUS", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("OPGDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("BWDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("NORRADORDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            // The ntext columns Husk, Funn, DivNotat, RecMerknad and WaitingListNote pass 0 in the
            // length position, while varchar columns pass a real size.
            objTable.Fields.Add("Husk", FieldType.opNtext, 0, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Funn", FieldType.opNtext, 0, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("DivNotat", FieldType.opNtext, 0, true, OpusAppVer.Opus51, iPhase);
            // P and H are bit columns added with the same false flag and "0" default as the other
            // flags.
            objTable.Fields.Add("P", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["P"].Default = "0";
            objTable.Fields.Add("H", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["H"].Default = "0";
            objTable.Fields.Add("PasientDod", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["PasientDod"].Default = "0";
            objTable.Fields.Add("PasientSluttet", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["PasientSluttet"].Default = "0";
            objTable.Fields.Add("Mann", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["Mann"].Default = "0";
            objTable.Fields.Add("Kvinne", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["Kvinne"].Default = "0";
            objTable.Fields.Add("OnskerAnestesi", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["OnskerAnestesi"].Default = "0";
            objTable.Fields.Add("KortVarsel", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["KortVarsel"].Default = "0";
            objTable.Fields.Add("OnskerTime", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["OnskerTime"].Default = "0";
            objTable.Fields.Add("RecBegrensning", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["RecBegrensning"].Default = "0";
            objTable.Fields.Add("KretsID", FieldType.opInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Gruppe", FieldType.opVarchar, 2, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Klasse", FieldType.opVarchar, 3, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("KlasseDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("NSBStatus", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("NSBRullenr", FieldType.opVarchar, 6, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Ektefelle", FieldType.opVarchar, 30, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("EktefelleFDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Konto", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Annet", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["Annet"].Default = "0";
            objTable.Fields.Add("Oppgave", FieldType.opVarchar, 80, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Innkalles", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["Innkalles"].Default = "0";
            objTable.Fields.Add("RingerSelv", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["RingerSelv"].Default = "0";
            objTable.Fields.Add("RecMerknad", FieldType.opNtext, 0, true, OpusAppVer.Opus51, iPhase);
            // The RecTid columns form a grid of 28 nullable datetime columns, named RecTid11
            // through RecTid74: the first digit runs 1 to 7 and the second 1 to 4. They are plain
            // columns, so code that reads them must build the names in this pattern.
            objTable.Fields.Add("RecTid11", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid12", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid13", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid14", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid21", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid22", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid23", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid24", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid31", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid32", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid33", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid34", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid41", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid42", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid43", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid44", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid51", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid52", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid53", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid54", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid61", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid62", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid63", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid64", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid71", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid72", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid73", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RecTid74", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            // RecDag1 to RecDag7 are seven bit columns, each with default "0".
            objTable.Fields.Add("RecDag1", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["RecDag1"].Default = "0";
            objTable.Fields.Add("RecDag2", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["RecDag2"].Default = "0";
            objTable.Fields.Add("RecDag3", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["RecDag3"].Default = "0";
            objTable.Fields.Add("RecDag4", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["RecDag4"].Default = "0";
            objTable.Fields.Add("RecDag5", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["RecDag5"].Default = "0";
            objTable.Fields.Add("RecDag6", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["RecDag6"].Default = "0";
            objTable.Fields.Add("RecDag7", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["RecDag7"].Default = "0";
            objTable.Fields.Add("IkkeInnkMangelKap", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["IkkeInnkMangelKap"].Default = "0";
            objTable.Fields.Add("IkkeInnkPlan", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["IkkeInnkPlan"].Default = "0";
            objTable.Fields.Add("NTH", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["NTH"].Default = "0";
            objTable.Fields.Add("FKNr", FieldType.opVarchar, 4, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("LTNr", FieldType.opInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Konto2", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("SpesPas", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["SpesPas"].Default = "0";
            objTable.Fields.Add("F1TlfPrivat", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("F1TlfArbeid", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("F2TlfPrivat", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("F2TlfArbeid", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("F2Adr1", FieldType.opVarchar, 40, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("F2Postnr", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Eskenr", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Refusjon", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Aktiv", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["Aktiv"].Default = "0";
            objTable.Fields.Add("Retensjon", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["Retensjon"].Default = "0";
            objTable.Fields.Add("Regning2", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["Regning2"].Default = "0";
            objTable.Fields.Add("JType", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["JType"].Default = "0";
            objTable.Fields.Add("AktivDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("RetDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("AID", FieldType.opInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("FriKNr", FieldType.opVarchar, 16, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("FriKNrDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("VenteDato", FieldType.opDateTime, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("MappeID", FieldType.opInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Sikringstype1", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Sikringstype2", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("SMS", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Specialist", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("SendTodanmark", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("Country", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("WaitingListNote", FieldType.opNtext, 0, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("HandleInsurance", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("VIP", FieldType.opBit, false, OpusAppVer.Opus51, iPhase);
            objTable.Fields["VIP"].Default = "0";
            objTable.Fields.Add("LastCariesRisk", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("LastParodontitisRisk", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("LastTechnicalRisk", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            objTable.Fields.Add("LastGeneralRisk", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase);
            // EdifactLocationId and EANLocationId pass phase 300 and 321 in place of iPhase
            // (0x0000). They are the only columns in this file tied to a nonzero phase.
            objTable.Fields.Add("EdifactLocationId", FieldType.opVarchar, 35, true, OpusAppVer.Opus51, 300);
            // EANLocationId takes 13 characters, and EdifactLocationId above takes 35.
            objTable.Fields.Add("EANLocationId", FieldType.opVarchar, 13, true, OpusAppVer.Opus51, 321);

            // The key constraint is named first, and the next line adds its single column ID. The
            // primary key is defined only after all columns exist, which is also true of the
            // indexes below.
            objTable.PrimaryKey.Add("PK_Pasient_ID");
            objTable.PrimaryKey.Fields.Add("ID");
            // Each index gets a name, false, the version, the phase and a column array. Every name
            // here follows the pattern IX_Pasient_ followed by the column names, and every column
            // listed must match a Fields name above exactly.
            objTable.Indexes.Add("IX_Pasient_Code1", false, OpusAppVer.Opus51, iPhase, new string[] { "Code1" });
            objTable.Indexes.Add("IX_Pasient_Code2", false, OpusAppVer.Opus51, iPhase, new string[] { "Code2" });
            // This composite index leads with Navn and then Fornavn. Separate single-column
            // indexes on Fornavn and Navn are also defined, so Navn is the first column of two
            // indexes.
            objTable.Indexes.Add("IX_Pasient_Navn_Fornavn", false, OpusAppVer.Opus51, iPhase, new string[] { "Navn", "Fornavn" });
            objTable.Indexes.Add("IX_Pasient_Fornavn", false, OpusAppVer.Opus51, iPhase, new string[] { "Fornavn" });
            objTable.Indexes.Add("IX_Pasient_Navn", false, OpusAppVer.Opus51, iPhase, new string[] { "Navn" });
            objTable.Indexes.Add("IX_Pasient_BID", false, OpusAppVer.Opus51, iPhase, new string[] { "BID" });
            // FDato and PersNr are indexed together, with FDato first.
            objTable.Indexes.Add("IX_Pasient_FDato_PersNr", false, OpusAppVer.Opus51, iPhase, new string[] { "FDato", "PersNr" });
            objTable.Indexes.Add("IX_Pasient_Eskenr", false, OpusAppVer.Opus51, iPhase, new string[] { "Eskenr" });

            // The returned object is the same Table already added to objDB.Tables, so the caller
            // gets the fully built definition.
            return objTable;
        }


        /// <summary>
        /// Unlike the Pasient attribute, this one ends at OpusBuild.General, with no trailing
        /// version or 10000. It matches the shorter constructor call below.
        /// </summary>
        [OpusDB("Payments", 10285, OpusAppVer.Opus51, 0x0000, OPUS.Main.OpusBuild.General)]
        public Table TablePayments()
        {
            Table objTable;
            short iPhase = 0x0000; //if equal or greater than current Opus50.DBBuild-value

            // This constructor overload takes a description string as its last argument, and the
            // Pasient call passes an empty string in that place. The description is stored on the
            // table definition.
            objTable = new Table("Payments", OpusAppVer.Opus51, 0x0000, "Table for distributing payments to journal rows.");
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);

            // PaymentsID uses the same two-boolean form as Pasient.ID and is the primary key
            // column below. From here on each Add call ends with a description string.
            objTable.Fields.Add("PaymentsID", FieldType.opInt, false, true, OpusAppVer.Opus51, iPhase, "ID of the row");
            // Journal_ID, Trigger_ID and Payment_ID are plain nullable int columns with no foreign
            // key defined here. They have indexes below, so rows can be looked up by each of them.
            objTable.Fields.Add("Journal_ID", FieldType.opInt, true, OpusAppVer.Opus51, iPhase, "The journal ID for the payment item.");
            // Hon is the only opFloat column in either table, and it holds the amount assigned to
            // one journal item.
            objTable.Fields.Add("Hon", FieldType.opFloat, true, OpusAppVer.Opus51, iPhase, "The Hon (amount) for the payment item.");
            objTable.Fields.Add("Trigger_ID", FieldType.opInt, true, OpusAppVer.Opus51, iPhase, "The journal row ID that triggered the payment.");
            // Payment_ID may hold 0 instead of a journal ID, so a reader must handle 0 and must
            // not always treat the column as a reference. When it equals Trigger_ID, the row is
            // paid from the same journal row that triggered it.
            objTable.Fields.Add("Payment_ID", FieldType.opInt, true, OpusAppVer.Opus51, iPhase, "A journal ID or 0, source of payment. Is often the same as trigger ID. Example: a partial payment.");
            // Type is a smallint whose meaning comes only from the description text. The codes
            // listed there are 0 to 7 and 17, so codes 8 to 16 are not described.
            objTable.Fields.Add("Type", FieldType.opSmallInt, true, OpusAppVer.Opus51, iPhase, "Payment type: 0 Standard, 1 Other payer, 2 SIO/SFU payer, 3 Loss SIO/SFU, 4 Administration allowance, 5 County loss, 6 SIO/SFU patient, 7 (Sweden) Dental technology - patient payer, 17 (Sweden) Dental technology - SIO payer.");

            // As in Pasient, the constraint name is added before its one column.
            objTable.PrimaryKey.Add("PK_Payments_PaymentsID");
            objTable.PrimaryKey.Fields.Add("PaymentsID");
            // Three single-column indexes cover the three journal-related columns; PaymentsID is
            // covered by the primary key instead.
            objTable.Indexes.Add("IX_Payments_Journal_ID", false, OpusAppVer.Opus51, iPhase, new string[] { "Journal_ID" });
            objTable.Indexes.Add("IX_Payments_Payment_ID", false, OpusAppVer.Opus51, iPhase, new string[] { "Payment_ID" });
            objTable.Indexes.Add("IX_Payments_Trigger_ID", false, OpusAppVer.Opus51, iPhase, new string[] { "Trigger_ID" });

            // The method returns the Payments table, which is already in objDB.Tables with its key
            // and indexes.
            return objTable;
        }
    }
}
