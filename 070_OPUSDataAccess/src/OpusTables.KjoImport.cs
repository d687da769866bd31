/*
 * Declares the schema of five import tables for orthodontic records, each built by its own method
 * on the shared OpusTables partial class. Every method creates a Table at Opus62 with object
 * version 0 and registers it in objDB.Tables before adding any field. It then appends the field
 * definitions in a fixed sequence and returns the table. The OpusDB attribute on each method
 * repeats the table name and version and marks the table as an import table. Every table declares
 * one or two text columns twice under the same name: an ntext definition marked deprecated that
 * ends at Opus70, object version 1934, and an nvarchar definition that starts at that same point.
 */
#region

using System.CodeDom.Compiler;
using System.Runtime.CompilerServices;

#endregion

namespace OPUS.DataAccess {
  internal partial class OpusTables {

    #region "Import tables"

    /// <summary>
    /// The table name, Opus62 and 0 in the attribute match the values passed to the Table
    /// constructor below, so a change to one must be made to the other. 29049 is left as given; the
    /// sibling methods carry 29051, 29053, 29055 and 29057.
    /// </summary>
    [OpusDB("kjoKliniskImport", 29049, OpusAppVer.Opus62, 0, OpusTableType.Import)]
    public Table kjoKliniskImport() {
      // objVer stays 0 and is passed as the object version of every field introduced in Opus62.
      // The Opus70 replacement columns pass the literal 1934 instead.
      short objVer = 0;
      // Inside the object initializer, the right-hand OrderNum is resolved on this OpusTables
      // instance, not on the new Table, so the table takes whatever OrderNum the owner holds when
      // this method runs.
      Table table = new Table("kjoKliniskImport", OpusAppVer.Opus62, 0, "Table for import of orthodontic clinical findings 2. For detailed description see dbo.kjoKlinisk") { OrderNum = OrderNum };
      // Registration comes before any field is added. Nothing else in this method touches objDB.
      objDB.Tables.Add(table);

      // ID and OldPID are the only calls in this method that use the overload with two boolean
      // flags. ID passes false for both, while RID, PID and BID use the single-flag form with
      // true.
      table.Fields.Add("ID", FieldType.opInt, false, false, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus62, objVer, "");
      // Hoverbitt1, Voverbitt1 and KryssSaks are smallint here, but kjoModellImport declares the
      // same names as varchar. Same-named columns do not share types across these tables, so a
      // definition should not be copied from one method to another.
      table.Fields.Add("Hoverbitt1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Hoverbitt2", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Voverbitt1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Voverbitt2", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Voverbitt3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("KryssSaks", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Midtlinje1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Midtlinje2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Midtlinje3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Midtlinje4", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");

      // Tvang0 and Tvang1 are the only single-flag fields in this method passed false. Each is
      // then given the default "0" by looking the field up by name, which only works after its Add
      // call has run.
      table.Fields.Add("Tvang0", FieldType.opBit, false, OpusAppVer.Opus62, objVer, "");
      // The default is passed as the text "0", not as a number or bool.
      table.Fields["Tvang0"].Default = "0";

      table.Fields.Add("Tvang1", FieldType.opBit, false, OpusAppVer.Opus62, objVer, "");
      table.Fields["Tvang1"].Default = "0";
      table.Fields.Add("Tvang2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Tvang3", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      // Poverkjeve1 and Punderkjeve1 are smallint and their "2" partners are varchar(150). In
      // kjoModellImport the numbering differs: indices 1 to 3 are smallint and 4 is varchar.
      table.Fields.Add("Poverkjeve1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Poverkjeve2", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Punderkjeve1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Punderkjeve2", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("LeppeSmil", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("LeppeSmil2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("LeppeLukking", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PusteVane", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Profil", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PerioForhold", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Koop", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Hyg", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Karies", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("TidlTraume", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PasientVane", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PasientVane2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Psyke", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("KjeveProb", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("TidlOrt", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("AndreFam", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("SubBeh", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      // The deprecated ntext definition closes at Opus70, object version 1934, and the nvarchar
      // definition on the next line opens at exactly that point, so the column has a definition
      // for every version. Two entries share the name "Annet", so it is never looked up by name
      // the way Tvang0 is.
      table.Fields.Add("Annet", FieldType.opNtext, true, OpusAppVer.Opus62, objVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
      // The length argument is 0 here, in the position where the varchar fields pass 150 or 20.
      table.Fields.Add("Annet", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");
      // Ovf0 to Ovf16 are seventeen smallint columns. kjoKlinisk1Import continues this numbering
      // with Ovf17 and Ovf18.
      table.Fields.Add("Ovf0", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf4", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf5", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf6", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf7", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf8", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf9", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf10", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf11", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf12", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf13", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf14", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf15", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf16", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Profil0", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PerioForhold0", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      // AngleCL1 is capped at 20 characters, unlike the 150 used by the other short text fields.
      // kjoModellImport declares it the same way.
      table.Fields.Add("AngleCL1", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("AngleCL2", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      // TannRel0 to TannRel3 are int rather than smallint, in this table and in kjoModellImport.
      table.Fields.Add("TannRel0", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("TannRel1", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("TannRel2", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("TannRel3", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      // KryssSaksText, the extra Poverkjeve/Punderkjeve columns and PasientVane3 to PasientVane7
      // are declared after the numbered blocks, not beside their related columns.
      table.Fields.Add("KryssSaksText", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Poverkjeve3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Poverkjeve4", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Punderkjeve3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Punderkjeve4", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PasientVane3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PasientVane4", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PasientVane5", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PasientVane6", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PasientVane7", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      // In this method OldPID uses the two-flag overload with true and false, while the other four
      // methods declare OldPID with the single flag true. Its description is the same in all five.
      table.Fields.Add("OldPID", FieldType.opInt, true, false, OpusAppVer.Opus62, objVer, "ActorID of the patient from the exported database" );

      // All fields have been added by this point; the table was registered in objDB before any of
      // them.
      return table;
    }

    /// <summary>
    /// Follows the same steps as kjoKliniskImport but holds only the shared key and date columns,
    /// two long text columns and two smallint flags.
    /// </summary>
    [OpusDB("kjoKlinisk1Import", 29051, OpusAppVer.Opus62, 0, OpusTableType.Import)]
    public Table kjoKlinisk1Import() {
      short objVer = 0;
      Table table = new Table("kjoKlinisk1Import", OpusAppVer.Opus62, 0, "Table for import of orthodontic clinical findings 1. For detailed information see dbo.kjoKlinisk1") { OrderNum = OrderNum };
      objDB.Tables.Add(table);

      // ID, RID, PID, BID and Dato open every table in this region, in the same order and with the
      // same types and flags.
      table.Fields.Add("ID", FieldType.opInt, false, false, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus62, objVer, "");
      // Tekst1 and Tekst2 each go through the same ntext-to-nvarchar handover at Opus70, object
      // version 1934, as Annet does in kjoKliniskImport.
      table.Fields.Add("Tekst1", FieldType.opNtext, true, OpusAppVer.Opus62, objVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
      table.Fields.Add("Tekst1", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");
      table.Fields.Add("Tekst2", FieldType.opNtext, true, OpusAppVer.Opus62, objVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
      table.Fields.Add("Tekst2", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");
      // The numbering starts at 17 and follows on from Ovf0 to Ovf16 in kjoKliniskImport, not from
      // 0.
      table.Fields.Add("Ovf17", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf18", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      // This is the single-flag form of OldPID.
      table.Fields.Add("OldPID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "ActorID of the patient from the exported database" );

      return table;
    }

    /// <summary>
    /// Shares many column names with kjoKliniskImport but not always their types. For example,
    /// Hoverbitt1 and Voverbitt1 are varchar(4) here and KryssSaks is varchar(150).
    /// </summary>
    [OpusDB("kjoModellImport", 29053, OpusAppVer.Opus62, 0, OpusTableType.Import)]
    public Table kjoModellImport() {
      short objVer = 0;
      Table table = new Table("kjoModellImport", OpusAppVer.Opus62, 0, "Table for import of orthodontic model analysis. For detailed information see dbo.kjoModell") { OrderNum = OrderNum };
      objDB.Tables.Add(table);

      table.Fields.Add("ID", FieldType.opInt, false, false, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus62, objVer, "");
      // These fields are 4 characters wide, against the 150 used by the matching "2" text columns.
      table.Fields.Add("Hoverbitt1", FieldType.opVarchar, 4, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Hoverbitt2", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Voverbitt1", FieldType.opVarchar, 4, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Voverbitt2", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("KryssSaks", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Midtlinje1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Midtlinje2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Midtlinje3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Midtlinje4", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");

      // Same pattern as kjoKliniskImport: Tvang0 and Tvang1 are passed false and then given the
      // text default "0" by name lookup after being added.
      table.Fields.Add("Tvang0", FieldType.opBit, false, OpusAppVer.Opus62, objVer, "");
      table.Fields["Tvang0"].Default = "0";

      table.Fields.Add("Tvang1", FieldType.opBit, false, OpusAppVer.Opus62, objVer, "");
      table.Fields["Tvang1"].Default = "0";
      table.Fields.Add("Tvang2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Tvang3", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      // Poverkjeve1 to Poverkjeve3 are smallint and Poverkjeve4 holds text. In kjoKliniskImport,
      // Poverkjeve4 is smallint.
      table.Fields.Add("Poverkjeve1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Poverkjeve2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Poverkjeve3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Poverkjeve4", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Punderkjeve1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Punderkjeve2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Punderkjeve3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Punderkjeve4", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      // This is the deprecated/replacement pair for Annet, with the same version handover as in
      // the other tables.
      table.Fields.Add("Annet", FieldType.opNtext, true, OpusAppVer.Opus62, objVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
      table.Fields.Add("Annet", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");
      // This table has ten Ovf columns, Ovf0 to Ovf9.
      table.Fields.Add("Ovf0", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf4", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf5", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf6", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf7", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf8", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf9", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      // TannRel0 to TannRel3 and the AngleCL pair repeat the kjoKliniskImport definitions, but
      // appear here in the reverse order.
      table.Fields.Add("TannRel0", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("TannRel1", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("TannRel2", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("TannRel3", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("AngleCL1", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("AngleCL2", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("OldPID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "ActorID of the patient from the exported database" );

      return table;
    }

    /// <summary>
    /// Holds twenty numbered smallint columns and a single long text column between the shared keys
    /// and OldPID.
    /// </summary>
    [OpusDB("kjoProfilImport", 29055, OpusAppVer.Opus62, 0, OpusTableType.Import)]
    public Table kjoProfilImport() {
      short objVer = 0;
      Table table = new Table("kjoProfilImport", OpusAppVer.Opus62, 0, "Table for import of orthodontic profile analysis. For detailed description see dbo.kjoProfil") { OrderNum = OrderNum };
      objDB.Tables.Add(table);

      table.Fields.Add("ID", FieldType.opInt, false, false, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus62, objVer, "");
      // Pro0 to Pro19 use the same type and flag, so all twenty are declared the same way.
      table.Fields.Add("Pro0", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro4", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro5", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro6", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro7", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro8", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro9", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro10", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro11", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro12", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro13", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro14", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro15", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro16", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro17", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro18", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Pro19", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      // Oppsum is this table's only text column and goes through the ntext-to-nvarchar handover at
      // Opus70, object version 1934.
      table.Fields.Add("Oppsum", FieldType.opNtext, true, OpusAppVer.Opus62, objVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
      table.Fields.Add("Oppsum", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");
      // This is the single-flag form of OldPID, with the shared description.
      table.Fields.Add("OldPID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "ActorID of the patient from the exported database" );

      return table;
    }

    /// <summary>
    /// Mostly holds varchar(150) text columns, plus one smallint finding, one long text column and
    /// nine smallint flags.
    /// </summary>
    [OpusDB("kjoRontgenImport", 29057, OpusAppVer.Opus62, 0, OpusTableType.Import)]
    public Table kjoRontgenImport() {
      short objVer = 0;
      Table table = new Table("kjoRontgenImport", OpusAppVer.Opus62, 0, "Table for import of orthodontic diagnosis of the x-ray. For detailed description see dbo.kjoRontgen") { OrderNum = OrderNum };
      objDB.Tables.Add(table);

      table.Fields.Add("ID", FieldType.opInt, false, false, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus62, objVer, "");
      // Each of these findings is free text of up to 150 characters.
      table.Fields.Add("Agenesier", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Atypier", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ekstrahert", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Retinert", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Impactert", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      // Resorp is the only finding in this table stored as smallint instead of text.
      table.Fields.Add("Resorp", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Traume", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("KorteRotter", FieldType.opVarchar, 150, true, OpusAppVer.Opus62, objVer, "");
      // Diverse follows the same deprecated ntext definition and nvarchar replacement at Opus70,
      // object version 1934.
      table.Fields.Add("Diverse", FieldType.opNtext, true, OpusAppVer.Opus62, objVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
      table.Fields.Add("Diverse", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");
      // Ovf0 to Ovf8 give this table nine smallint flags, fewer than kjoModellImport or
      // kjoKliniskImport.
      table.Fields.Add("Ovf0", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf1", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf2", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf3", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf4", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf5", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf6", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf7", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      table.Fields.Add("Ovf8", FieldType.opSmallInt, true, OpusAppVer.Opus62, objVer, "");
      // OldPID closes every table in this region; here it uses the single-flag form.
      table.Fields.Add("OldPID", FieldType.opInt, true, OpusAppVer.Opus62, objVer, "ActorID of the patient from the exported database" );

      return table;
    }

    #endregion
  }
}
