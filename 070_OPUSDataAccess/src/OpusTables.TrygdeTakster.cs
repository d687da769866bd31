/*
 * Declares two table schemas, each built by one attributed method. The method creates a Table,
 * stamps it with the shared OrderNum and registers it in objDB.Tables. It then fills in columns,
 * primary key and indexes before returning the same object. Registration comes before the columns
 * are added, and Tables.Add stores the Table object itself, so columns added afterwards are seen
 * through the collection too. Each column and index carries an app version and a build number, so
 * one definition describes the schema across versions; later additions are tagged Opus60 or Opus70
 * with a nonzero build instead of Opus51 and zero.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusTables
	{
		/// <summary>
		/// The attribute's first argument and the name passed to new Table below are two separate
		/// literals holding the same string; nothing here ties them together, so a rename has to
		/// change both.
		/// </summary>
		[OpusDB("TRefSkjema", 10430, OpusAppVer.Opus51 , 0, OPUS.Main.OpusBuild.General)]
		public Table TableTRefSkjema()
		{
			// iVer stays zero throughout and is passed as the build number for every column and
			// index that exists from Opus51 on; columns added later pass an explicit build number
			// instead.
			short iVer = 0;
			Table objTable;

			objTable = new Table("TRefSkjema", OpusAppVer.Opus51, 0, "");
			// OrderNum must be set before the Add on the next line: Tables.Add computes its sort
			// key once, as (OrderNum << 32) plus a running sequence, so a later change would not
			// move the table. For example OrderNum 3 with sequence 5 gives 3 × 4294967296 + 5 =
			// 12884901893, so every table with OrderNum 3 sorts after all tables with OrderNum 2,
			// and among themselves in the order they were added.
			objTable.OrderNum = OrderNum;
			// Add also sets the table's DB to the collection's DB and, if a table with this name
			// (ignoring case) is already held, removes it first, so running this method twice on
			// one DB leaves only the newer Table in the collection.
			this.objDB.Tables.Add(objTable);

			// ID uses the overload with two boolean flags, unlike every other column in this
			// table, and it is the only column later named in the primary key.
			objTable.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			// Varchar columns take their length as the third argument: Diagnose allows 60
			// characters and ICD10 20.
			objTable.Fields.Add("Diagnose", FieldType.opVarchar, 60, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("ICD10", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, iVer, "");
			// NyPasient is the only Opus51 column here declared with false in the flag position;
			// its default of "0" is set separately through the name indexer right after Add, so
			// the lookup must use exactly the name just added.
			objTable.Fields.Add("NyPasient", FieldType.opBit, false, OpusAppVer.Opus51, iVer, "");
			objTable.Fields["NyPasient"].Default = "0";
			objTable.Fields.Add("ForrigeTannlege", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("DatoFrikort", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("TrygdekontorFrikort", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, iVer, "");
			// From here the columns repeat in groups of seven sharing a numeric suffix: IDJrDiag,
			// IDJrUtf, Tid, Takst, Hon, Ref and Varighet. Suffixes 0 to 18 are all declared with
			// true and exist from Opus51; with suffixes 19 to 24 that makes 25 groups and 175
			// grouped columns in all.
			objTable.Fields.Add("IDJrDiag0", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf0", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid0", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			// In every group Takst is varchar of length 5, Hon and Ref are bigint, IDJrDiag and
			// IDJrUtf are int, Tid is datetime and Varighet is smallint.
			objTable.Fields.Add("Takst0", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon0", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref0", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet0", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag1", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf1", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid1", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst1", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon1", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref1", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet1", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag2", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf2", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid2", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst2", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon2", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref2", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet2", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag3", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf3", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid3", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst3", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon3", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref3", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet3", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag4", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf4", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid4", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst4", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon4", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref4", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet4", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag5", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf5", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid5", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst5", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon5", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref5", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet5", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag6", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf6", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid6", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst6", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon6", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref6", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet6", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag7", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf7", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid7", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst7", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon7", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref7", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet7", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag8", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf8", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid8", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst8", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon8", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref8", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet8", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag9", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf9", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid9", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst9", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon9", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref9", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet9", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag10", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf10", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid10", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst10", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon10", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref10", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet10", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag11", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf11", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid11", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst11", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon11", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref11", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet11", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag12", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf12", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid12", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst12", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon12", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref12", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet12", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag13", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf13", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid13", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst13", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon13", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref13", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet13", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag14", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf14", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid14", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst14", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon14", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref14", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet14", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag15", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf15", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid15", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst15", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon15", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref15", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet15", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag16", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf16", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid16", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst16", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon16", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref16", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet16", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag17", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf17", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid17", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst17", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon17", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref17", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet17", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrDiag18", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("IDJrUtf18", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Tid18", FieldType.opDateTime, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takst18", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon18", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Ref18", FieldType.opBigInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Varighet18", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			// TKNr, a four-character varchar, sits between group 18 and group 19, so the groups
			// are not one contiguous run in declaration order.
			objTable.Fields.Add("TKNr", FieldType.opVarchar, 4, true, OpusAppVer.Opus51, iVer, "");
			// Groups 19 to 24 use the overload that carries a default string. Every column in them
			// except Tid is declared with false and a default of "0", and all of them are tagged
			// Opus60 with build 1344. Tid stays declared with true and gets no default. The Takst
			// default "0" is one character, within its length of 5.
			objTable.Fields.Add("IDJrDiag19", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrUtf19", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Tid19", FieldType.opDateTime, true, OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Takst19", FieldType.opVarchar, 5, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Hon19", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Ref19", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Varighet19", FieldType.opSmallInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrDiag20", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrUtf20", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Tid20", FieldType.opDateTime, true, OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Takst20", FieldType.opVarchar, 5, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Hon20", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Ref20", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Varighet20", FieldType.opSmallInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrDiag21", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrUtf21", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Tid21", FieldType.opDateTime, true, OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Takst21", FieldType.opVarchar, 5, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Hon21", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Ref21", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Varighet21", FieldType.opSmallInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrDiag22", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrUtf22", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Tid22", FieldType.opDateTime, true, OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Takst22", FieldType.opVarchar, 5, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Hon22", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Ref22", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Varighet22", FieldType.opSmallInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrDiag23", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrUtf23", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Tid23", FieldType.opDateTime, true, OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Takst23", FieldType.opVarchar, 5, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Hon23", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Ref23", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Varighet23", FieldType.opSmallInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrDiag24", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("IDJrUtf24", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Tid24", FieldType.opDateTime, true, OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Takst24", FieldType.opVarchar, 5, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Hon24", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Ref24", FieldType.opBigInt, false, "0", OpusAppVer.Opus60, 1344, "");
			objTable.Fields.Add("Varighet24", FieldType.opSmallInt, false, "0", OpusAppVer.Opus60, 1344, "");

			// The primary key is named first and then given its column; ID is its only column,
			// matching the one column declared with the two-flag overload.
			objTable.PrimaryKey.Add("PK_TRefSkjema_ID");
			objTable.PrimaryKey.Fields.Add("ID");

			// Three indexes follow, each on one column, each with false as the second argument and
			// each tagged Opus51 with build zero; none of the columns of groups 19 to 24 are
			// indexed.
			objTable.Indexes.Add("IX_TRefSkjema_PID", false, OpusAppVer.Opus51, iVer, "PID");
			objTable.Indexes.Add("IX_TRefSkjema_BID", false, OpusAppVer.Opus51, iVer, "BID");
			objTable.Indexes.Add("IX_TRefSkjema_RID", false, OpusAppVer.Opus51, iVer, "RID");

			// The object returned is the same one already registered in objDB.Tables above, so
			// callers and the collection share one Table.
			return objTable;
		}

		[OpusDB("TrygdeTakster", 10435, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
		public Table TableTrygdeTakster()
		{
			// As in TableTRefSkjema, iVer is zero and marks columns present from Opus51.
			short iVer = 0;
			Table objTable;

			objTable = new Table("TrygdeTakster", OpusAppVer.Opus51, 0, "");
			// Set before registering for the same reason as in TableTRefSkjema: Tables.Add takes
			// OrderNum into its sort key only at the moment of adding.
			objTable.OrderNum = OrderNum;
			this.objDB.Tables.Add(objTable);

			objTable.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			// Bel, Hon and the three Hon variants in this table are float, whereas the Hon columns
			// in TRefSkjema are bigint; moving values between the two means converting between
			// those types.
			objTable.Fields.Add("Bel", FieldType.opFloat, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Takstnr", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, iVer, "");
			// Behandling is declared twice under one name. This first entry is ntext and described
			// "[Deprecated]"; its trailing Opus70 and 1934 equal the start version and build of
			// the nvarchar entry on the next line. Removing or reordering either entry changes the
			// Behandling column described on one side of that version.
			objTable.Fields.Add("Behandling", FieldType.opNtext, true, OpusAppVer.Opus51, iVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // The nvarchar entry passes 0 as its length, and that value is handed on to Fields.Add
            // as is.
            objTable.Fields.Add("Behandling", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");
			// Pri is the only column in this table with an index of its own.
			objTable.Fields.Add("Pri", FieldType.opSmallInt, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("Hon", FieldType.opFloat, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("HonLav", FieldType.opFloat, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("HonHoy", FieldType.opFloat, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("HonTime", FieldType.opFloat, true, OpusAppVer.Opus51, iVer, "");
			objTable.Fields.Add("RefType", FieldType.opInt, true, OpusAppVer.Opus51, iVer, "");
			// InsuranceSystem is added at Opus60 build 1329, declared with false and a default of
			// "0"; it is the only column in this table given a default.
			objTable.Fields.Add("InsuranceSystem", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1329, "");

			// As above, the key is named before its single column ID is added.
			objTable.PrimaryKey.Add("PK_TrygdeTakster_ID");
			objTable.PrimaryKey.Fields.Add("ID");

			// The one index here is on Pri, with false as its second argument and tagged Opus51
			// with build zero, like the indexes of TRefSkjema.
			objTable.Indexes.Add("IX_TrygdeTakster_Pri", false, OpusAppVer.Opus51, iVer, "Pri");

			// As with TRefSkjema, the returned object is the one already registered in
			// objDB.Tables.
			return objTable;
		}
	}
}
