/*
 * Defines the column layouts of two import tables, NoNAV0807Import and NoNAV08072019Import, as
 * methods of the partial OpusTables class. Each method builds a Table, registers it in the shared
 * objDB.Tables collection, appends its columns one Fields.Add call at a time, and returns that
 * same objTable. Each column call passes a name, a FieldType, a length for opVarchar, a boolean
 * flag, and the same added/changed version pair the Table constructor takes. Both methods read the
 * OpusTables member OrderNum, and both carry an OpusDB attribute with OpusTableType.Import. In the
 * first table, later changes appear as extra Opus70 calls next to the original Opus62 ones.
 */
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    internal partial class OpusTables
    {
        /// <summary>
        /// The attribute repeats the table name, the Opus62 added version and the 0 changed value
        /// that the constructor below receives, so a rename or version change here has to be made
        /// in both places.
        /// </summary>
        [OpusDB("NoNAV0807Import", 29059, OpusAppVer.Opus62, 0, OpusTableType.Import)]
        public Table TableNoNAV0807Import()
        {
            // AppVer is passed as the changed-version argument of the table and of every column
            // created with it. The later columns further down pass explicit values instead: Opus70
            // with 1934 for the replacement columns, and Opus70 with 2029 for Field_6_4_1 to
            // Field_6_6_3.
            short AppVer = 0;
            // In the object initializer, the left OrderNum is the new Table's member. The
            // right-hand OrderNum resolves in the enclosing scope, so it copies the OpusTables
            // member OrderNum as it stands when this method runs.
            Table objTable = new Table("NoNAV0807Import", //Table name
                                        OpusAppVer.Opus62, //App ver added
                                        AppVer, //App ver changed - Set to 0 as this is the creation of the table
                                       "Table for import of NAV Sykmelding"){ //Description
                                        OrderNum = OrderNum
                                       };

            // The table goes into objDB.Tables before any column is attached. The Fields.Add calls
            // below then work through objTable, which is also what the method returns.
            objDB.Tables.Add(objTable);

            // The ID column is the only call in this method with two booleans (false, true) before
            // the version arguments; every other column passes one. NoNAV08072019ID in the second
            // method follows the same shape.
            objTable.Fields.Add("NoNAV0807ID", FieldType.opInt, false, true, OpusAppVer.Opus62, AppVer, "");
            // The boolean after the type is false for the ID, Business_ID, Employee_ID, Patient_ID
            // and RegDate columns. It is true for User_ID, every Field_* column and the Old*
            // columns. So these four actor and date columns are the only non-ID ones set
            // differently.
            objTable.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus62, AppVer, "Which user was logged in when row was created");
            objTable.Fields.Add("Business_ID", FieldType.opInt, false, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Employee_ID", FieldType.opInt, false, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Patient_ID", FieldType.opInt, false, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("RegDate", FieldType.opSmallDateTime, false, OpusAppVer.Opus62, AppVer, "");
            //1 PASIENT OPPLYSNINGER
            objTable.Fields.Add("Field_0_1", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_0_2", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_0_3", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_1_1", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, AppVer, "");
            // Field_1_2 is sized 12 here and also in NoNAV08072019Import. Field_1_3 is 10 here but
            // 30 there, so the same column name can have a different size in the two tables, and
            // values moved between them need their lengths checked.
            objTable.Fields.Add("Field_1_2", FieldType.opVarchar, 12, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_1_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_1_4", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_1_5_1", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_1_5_2", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_1_6", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, AppVer, "");
            // Field_1_7 is the only bit among the text columns of this group; every other
            // Field_1_* column here is an opVarchar.
            objTable.Fields.Add("Field_1_7", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_1_8", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_1_9", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, AppVer, "");
            //2 ARBEIDSGIVER
            objTable.Fields.Add("Field_2_1", FieldType.opText, true, OpusAppVer.Opus62, AppVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // Field_2_1 is registered twice. The opText entry above has the description
            // "[Deprecated]" and trailing Opus70 and 1934 arguments, and this opVarchar entry of
            // length 0 uses Opus70 and 1934 as its own version pair. The same two-call pattern,
            // with the same values, recurs for Field_5, Field_6_3, Field_C_9, Field_C_11 and
            // Field_C_12, six pairs in all.
            objTable.Fields.Add("Field_2_1", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            objTable.Fields.Add("Field_2_2", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_2_3_1", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_2_3_2", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_2_4", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_2_5", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_2_6_1", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            // Field_2_6_2 is a date that follows the Field_2_6_1 bit. Field_2_8_1 and Field_2_8_2
            // further down form a plain pair of smalldatetime columns.
            objTable.Fields.Add("Field_2_6_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_2_7", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_2_8_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_2_8_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_2_9", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            //3 SYKEMELDINGEN GJELDER
            objTable.Fields.Add("Field_3_1_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            // Field_3_1_1 and Field_3_1_2 are the only two columns under this heading, both
            // nullable smalldatetime.
            objTable.Fields.Add("Field_3_1_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            //4 TILBAKEDATERTE PERIODER
            objTable.Fields.Add("Field_4_1a_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_4_1a_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            // Each lettered group in this section is two dates followed by a 10-character text
            // column. Field_4_1b_* below repeats the Field_4_1a_* shape exactly.
            objTable.Fields.Add("Field_4_1a_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, AppVer, "");
            //4
            objTable.Fields.Add("Field_4_1b_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_4_1b_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_4_1b_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, AppVer, "");
            //4
            objTable.Fields.Add("Field_4_2_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_4_2_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            //4
            objTable.Fields.Add("Field_4_3_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_4_3_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            //4
            objTable.Fields.Add("Field_4_4_1", FieldType.opVarchar, 3, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_4_4_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_4_4_3", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");

            objTable.Fields.Add("Field_4_5", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            //5 BEHANDLINGSDATO OG BEHANDLERERKLÆRING
            objTable.Fields.Add("Field_5", FieldType.opText, true, OpusAppVer.Opus62, AppVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // This is the replacement half of the Field_5 pair, using the same Opus70 and 1934
            // values as the deprecated opText entry above it.
            objTable.Fields.Add("Field_5", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            objTable.Fields.Add("Field_5_1", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            //6 BEHANDLERKLÆRING
            objTable.Fields.Add("Field_6_1", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_6_2", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_6_3", FieldType.opText, true, OpusAppVer.Opus62, AppVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // This is the replacement half of the Field_6_3 pair. Field_6_1 and Field_6_2 above
            // keep their original Opus62 and AppVer registration.
            objTable.Fields.Add("Field_6_3", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            //6
            objTable.Fields.Add("Field_6_4_1", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            objTable.Fields.Add("Field_6_4_2", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            //6 
            objTable.Fields.Add("Field_6_5_1", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            objTable.Fields.Add("Field_6_5_2", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            //6 
            objTable.Fields.Add("Field_6_6_1", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            objTable.Fields.Add("Field_6_6_2", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            // Like the replacement text columns, Field_6_6_3 is an opVarchar with length 0 rather
            // than a positive size. It closes the group opened by the Field_6_6_1 and Field_6_6_2
            // bits.
            objTable.Fields.Add("Field_6_6_3", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 2029, "");
            //7
            objTable.Fields.Add("Field_7_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            //8
            objTable.Fields.Add("Field_8_1_1", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_1_2", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_1_3", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_1_4", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_1_5", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_1_6", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_1_7", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            // Field_8_1_8 is a 20-character text column that closes a run of seven bits,
            // Field_8_1_1 to Field_8_1_7. The second table repeats this layout in Field_13_1_1 to
            // Field_13_1_8.
            objTable.Fields.Add("Field_8_1_8", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            // Field_8_3 and Field_8_5_3 are 10-character text columns. Values written to them,
            // numeric or not, must fit that size.
            objTable.Fields.Add("Field_8_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_4", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_5_1", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_5_2", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_5_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_6", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_7_1", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_7_2", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            // Field_8_8_1 and Field_8_8_2 are a pair of dates. Field_8_13_1 and Field_8_13_2 below
            // have the same shape.
            objTable.Fields.Add("Field_8_8_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_8_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            //8
            objTable.Fields.Add("Field_8_9", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_10", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_11", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_12_1", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_12_2", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_13_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_13_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            //8
            objTable.Fields.Add("Field_8_14_1", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_8_14_2", FieldType.opBit, true, OpusAppVer.Opus62, AppVer, "");
            // Field_8_15 is stored as 20-character text rather than a smalldatetime, like
            // Field_13_15 in the second table.
            objTable.Fields.Add("Field_8_15", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, AppVer, "");
            //C
            objTable.Fields.Add("Field_C_1", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_C_2", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_C_3", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_C_4", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_C_5", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_C_6", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_C_7", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_C_8", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_C_9", FieldType.opText, true, OpusAppVer.Opus62, AppVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // This is the replacement half of the Field_C_9 pair, identical in shape to the
            // Field_2_1 pair.
            objTable.Fields.Add("Field_C_9", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            objTable.Fields.Add("Field_C_10", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, AppVer, "");
            objTable.Fields.Add("Field_C_11", FieldType.opText, true, OpusAppVer.Opus62, AppVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // This is the replacement half of the Field_C_11 pair, with the same Opus70 and 1934
            // values.
            objTable.Fields.Add("Field_C_11", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            objTable.Fields.Add("Field_C_12", FieldType.opText, true, OpusAppVer.Opus62, AppVer, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // This is the replacement half of the Field_C_12 pair, the last of the six
            // deprecated/replacement pairs in this table.
            objTable.Fields.Add("Field_C_12", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            // The three Old* columns use the Fields.Add overload without a description argument.
            // They are nullable ints, the same trio that ends NoNAV08072019Import with Opus71
            // instead of Opus62.
            objTable.Fields.Add("OldPatient_ID", FieldType.opInt, true, OpusAppVer.Opus62, AppVer);
            objTable.Fields.Add("OldRespBusiness_ID", FieldType.opInt, true, OpusAppVer.Opus62, AppVer);
            objTable.Fields.Add("OldRespEmployee_ID", FieldType.opInt, true, OpusAppVer.Opus62, AppVer);

            // The same objTable that was added to objDB.Tables is handed back to the caller, now
            // with all its columns attached.
            return objTable;
        }

        /// <summary>
        /// The attribute repeats the NoNAV08072019Import name and the Opus71 added version given to
        /// the constructor, and marks this table as OpusTableType.Import like the first one.
        /// </summary>
        [OpusDB("NoNAV08072019Import", 29070, OpusAppVer.Opus71, 2791, OpusTableType.Import)]
        public Table TableNoNAV08072019Import()
        {
            // Every column in this method passes Opus71 with this AppVer as its version pair.
            // Unlike the first table, no column carries a later version.
            short AppVer = 0;

            // OrderNum is read from the same OpusTables member as in TableNoNAV0807Import, so both
            // tables get the same value unless it changes between the two calls.
            Table objTable = new Table("NoNAV08072019Import", //Table name
                                        OpusAppVer.Opus71, //App ver added
                                        AppVer, //App ver changed - Set to 0 as this is the creation of the table
                                       "Table for import of NAV Sykmelding from 2019"){ //Description
                                        OrderNum = OrderNum
                                       };

            // As in the first method, registration in objDB.Tables happens before the columns are
            // added through objTable.
            objDB.Tables.Add(objTable);

            //Grunnleggende ting
            objTable.Fields.Add("NoNAV08072019ID", FieldType.opInt, false, true, OpusAppVer.Opus71, AppVer, "ID of the table");
            // MsgId is the only opUniqueidentifier column in either table. Its description ties it
            // to replies.
            objTable.Fields.Add("MsgId", FieldType.opUniqueidentifier, true, OpusAppVer.Opus71, AppVer, "Used for replies");
            objTable.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus71, AppVer, "User ID when the row was created");
            objTable.Fields.Add("Business_ID", FieldType.opInt, false, OpusAppVer.Opus71, AppVer, "Business actor ID");
            objTable.Fields.Add("Employee_ID", FieldType.opInt, false, OpusAppVer.Opus71, AppVer, "Employee actor ID");
            objTable.Fields.Add("Patient_ID", FieldType.opInt, false, OpusAppVer.Opus71, AppVer, "Patient actor ID");
            objTable.Fields.Add("RegDate", FieldType.opSmallDateTime, false, OpusAppVer.Opus71, AppVer, "Registration date");
            // BarCode is a 50-character nullable text column. By its description, its value is
            // used in the xml.
            objTable.Fields.Add("BarCode", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Strekkode, used in the xml");
            // Field_0 here is a single smalldatetime. In NoNAV0807Import the Field_0_* names are
            // three bits instead.
            objTable.Fields.Add("Field_0", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Når det legemeldte fraværet startet");

            //Pasientopplysninger

            objTable.Fields.Add("Field_1_1_1", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Etternavn");
            objTable.Fields.Add("Field_1_1_2", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Fornavn");
            objTable.Fields.Add("Field_1_2", FieldType.opVarchar, 12, true, OpusAppVer.Opus71, AppVer, "Fødselsnummer");
            objTable.Fields.Add("Field_1_3", FieldType.opVarchar, 30, true, OpusAppVer.Opus71, AppVer, "Telefon");
            objTable.Fields.Add("Field_1_4", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Navn på pasientens fastlege");
            objTable.Fields.Add("Field_1_5", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "NAV-kontor");

            //Arbeidsgiveropplysninger
            objTable.Fields.Add("Field_2_1", FieldType.opInt, true, OpusAppVer.Opus71, AppVer, "Pasienten har, From enum NavEmployersCount.");
            objTable.Fields.Add("Field_2_1_1", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Pasienten har, texten.");
            objTable.Fields.Add("Field_2_2", FieldType.opVarchar, 100, true, OpusAppVer.Opus71, AppVer, "Arbeidsgiver for denne sykmeldingen");
            objTable.Fields.Add("Field_2_3", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Yrke eller stilling for dette arbeidsforholdet");
            objTable.Fields.Add("Field_2_4", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Stillingsprosent");

            //Sykmeldingen gjelder
            objTable.Fields.Add("Field_3_1_1", FieldType.opInt, true, OpusAppVer.Opus71, AppVer, "Hoveddiagnose - Kodesystem. From enum NavCodeSystem.");
            objTable.Fields.Add("Field_3_1_1_1", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Hoveddiagnose - Kodesystem, texten.");
            objTable.Fields.Add("Field_3_1_2", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Hoveddiagnose - Kode");
            objTable.Fields.Add("Field_3_1_3", FieldType.opVarchar, 100, true, OpusAppVer.Opus71, AppVer, "Hoveddiagnose - Diagnose");
            objTable.Fields.Add("Field_3_2_1", FieldType.opInt, true, OpusAppVer.Opus71, AppVer, "Bidiagnoser - Kodesystem. From enum NavCodeSystem.");
            objTable.Fields.Add("Field_3_2_1_1", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Bidiagnoser - Kodesystem, texten.");
            objTable.Fields.Add("Field_3_2_2", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Bidiagnoser - Kode");
            objTable.Fields.Add("Field_3_2_3", FieldType.opVarchar, 100, true, OpusAppVer.Opus71, AppVer, "Bidiagnoser - Diagnose");
            // Field_3_3_1 takes its value from the enum NavOtherCause. Its text column
            // Field_3_3_1_1 and the free description Field_3_3_2 are both 150 characters, the only
            // columns of that size.
            objTable.Fields.Add("Field_3_3_1", FieldType.opInt, true, OpusAppVer.Opus71, AppVer, "Lovfestet fraværssgrunn, from enum NavOtherCause.");
            objTable.Fields.Add("Field_3_3_1_1", FieldType.opVarchar, 150, true, OpusAppVer.Opus71, AppVer, "Lovfestet fraværssgrunn, texten.");
            objTable.Fields.Add("Field_3_3_2", FieldType.opVarchar, 150, true, OpusAppVer.Opus71, AppVer, "Beskriv fraværsgrunn (valgfritt)");
            objTable.Fields.Add("Field_3_4", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Sykdommen er svangerskapsrelatert");
            objTable.Fields.Add("Field_3_5", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Sykmeldingen kan skyldes en yrkesskade eller yrkessykdom");
            // Field_3_6 is a nullable date that stays empty when no date is given, alongside the
            // Field_3_5 bit above.
            objTable.Fields.Add("Field_3_6", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Eventuell skadedato");
            objTable.Fields.Add("Field_3_7", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Det er påtrengende nødvendig");

            //Planlegging
            objTable.Fields.Add("Field_4_1_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Pasienten kan benytte avventende sykmelding f.o.m");
            objTable.Fields.Add("Field_4_1_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Pasienten kan benytte avventende sykmelding t.o.m");
            // Field_4_1_3 is one of four opVarchar columns with length 0 in this table, together
            // with Field_5_1_1, Field_7_1 and Field_9_1. The other text columns all have positive
            // sizes.
            objTable.Fields.Add("Field_4_1_3", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, AppVer, "Innspill til arbeidsgiver om tilrettelegging");
            // Each period in this section is a smalldatetime pair, with _1 described as f.o.m and
            // _2 as t.o.m. The degree in Field_4_2_3 is stored as 10-character text, not as a
            // number.
            objTable.Fields.Add("Field_4_2_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Pasienten kan være delvis i arbeid (gradert sykmelding) f.o.m");
            objTable.Fields.Add("Field_4_2_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Pasienten kan være delvis i arbeid (gradert sykmelding) t.o.m");
            objTable.Fields.Add("Field_4_2_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus71, AppVer, "Oppgi grad for sykmelding");
            // Field_4_2_4 is a bit attached to the Field_4_2_* period rather than a period of its
            // own.
            objTable.Fields.Add("Field_4_2_4", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Pasienten kan være i delvis arbeid ved bruk av reisetilskudd");
            objTable.Fields.Add("Field_4_3_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Pasienten kan ikke være i arbeid (100 prosent sykmelding) f.o.m");
            objTable.Fields.Add("Field_4_3_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Pasienten kan ikke være i arbeid (100 prosent sykmelding) t.o.m");
            // Field_4_3_3 and Field_4_3_4 are separate bits attached to the Field_4_3_* period, so
            // both can be set on the same row.
            objTable.Fields.Add("Field_4_3_3", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Medisinske årsaker hindrer arbeidsrelatert aktivitet");
            objTable.Fields.Add("Field_4_3_4", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Og forhold på arbeidsplassen vanskeliggjør arbeidsrelatert aktivitet");
            objTable.Fields.Add("Field_4_4_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Pasienten kan ikke være i arbeid på behandlingsdager f.o.m");
            objTable.Fields.Add("Field_4_4_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Pasienten kan ikke være i arbeid på behandlingsdager t.o.m");
            // Field_4_4_3 holds a count of days as 10-character text, so it is not validated as a
            // number at this level.
            objTable.Fields.Add("Field_4_4_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus71, AppVer, "Oppgi antall dager i uken i perioden");
            objTable.Fields.Add("Field_4_5_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Pasienten kan være i fullt arbeid ved bruk av reisetilskudd f.o.m");
            // Field_4_5_1 and Field_4_5_2 are the last date range in this section. Unlike the
            // others, this range has no extra column after it.
            objTable.Fields.Add("Field_4_5_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Pasienten kan være i fullt arbeid ved bruk av reisetilskudd t.o.m");

            //Tilbakedatering
            objTable.Fields.Add("Field_5_1", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Pasienten er 100 prosent arbeidsfør etter denne perioden");
            // Field_5_1_1 is the length-0 text column that belongs with the Field_5_1 bit above
            // it.
            objTable.Fields.Add("Field_5_1_1", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, AppVer, "Beskriv eventuelle hensyn som må tas på arbeidsplassen");

            //Tilrettelegging
            objTable.Fields.Add("Field_7_1", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, AppVer, "Tilrettelegging eller hensyn som bør tas på arbeidsplassen");
            // Field_7_2, Field_7_3, Field_8_2 and Field_11_2 are the four 300-character columns in
            // this table.
            objTable.Fields.Add("Field_7_2", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, AppVer, "Tiltak i regi av NAV. Beskriv.");
            objTable.Fields.Add("Field_7_3", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, AppVer, "Eventuelle andre innspill til NAV. Beskriv.");

            //Assistanse fra NAV
            objTable.Fields.Add("Field_8_1", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Ønskes bistand fra NAV nå");
            objTable.Fields.Add("Field_8_2", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, AppVer, "Beskriv nærmere");
            // Field_9_1 is a length-0 text column registered under the same heading as Field_8_1
            // and Field_8_2.
            objTable.Fields.Add("Field_9_1", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, AppVer, "Andre innspill til arbeidsgiver");

            //11 Tilbakedatering
            objTable.Fields.Add("Field_11_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Hvis denne sykmeldingen er tilbakedatert, oppgi dato");
            // Field_11_2 holds the 300-character justification that goes with the Field_11_1 date.
            objTable.Fields.Add("Field_11_2", FieldType.opVarchar, 300, true, OpusAppVer.Opus71, AppVer, "Pasienten har ikke kunnet ivareta egne intresser. Begrunn");

            //12 Sykmelders opplysninger
            objTable.Fields.Add("Field_12_2", FieldType.opVarchar, 100, true, OpusAppVer.Opus71, AppVer, "Sykmelders navn");
            // Field_12_4 is a 50-character text column, so leading zeros or non-digit characters
            // in the value are kept as written.
            objTable.Fields.Add("Field_12_4", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "HPR-nummer");
            objTable.Fields.Add("Field_12_5", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, AppVer, "Telefon");
            objTable.Fields.Add("Field_12_6", FieldType.opVarchar, 100, true, OpusAppVer.Opus71, AppVer, "Adresse");

            //13 Tilleggsopplysninger til NAV-kontoret
            objTable.Fields.Add("Field_13_1_1", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Arbeidstaker");
            objTable.Fields.Add("Field_13_1_2", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Arbeidsledig");
            objTable.Fields.Add("Field_13_1_3", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Selvstendig næringsdriv");
            objTable.Fields.Add("Field_13_1_4", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Jordbruker/fisker/reindriftsutøver");
            objTable.Fields.Add("Field_13_1_5", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Selvst. næringsdr. dagmamma");
            objTable.Fields.Add("Field_13_1_6", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Frilanser");
            objTable.Fields.Add("Field_13_1_7", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Annet");
            objTable.Fields.Add("Field_13_1_8", FieldType.opVarchar, 20, true, OpusAppVer.Opus71, AppVer, "Hvis annet, oppgi hva");
            objTable.Fields.Add("Field_13_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Oppgi første fraværsdag");
            // Field_13_3 stores hours per week as 10-character text, the same way Field_13_5_3
            // does.
            objTable.Fields.Add("Field_13_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus71, AppVer, "Hva utgjør normal arbeidstid hos arbeidsgiver nevnt i punkt 2.2. Antall timer per uke");
            objTable.Fields.Add("Field_13_4", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Er du sykmeldt i flere arbeidsforhold");
            // The Ja and Nei answers are two separate bits, at Field_13_5, Field_13_7, Field_13_12
            // and Field_13_14. Nothing in these definitions stops both bits of a pair from being
            // set, or both from being empty.
            objTable.Fields.Add("Field_13_5_1", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Har du utført arbeid hos arbeidsgiver - Ja");
            objTable.Fields.Add("Field_13_5_2", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Har du utført arbeid hos arbeidsgiver - Nei");
            objTable.Fields.Add("Field_13_5_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus71, AppVer, "Evt. hvor mange timer per uke");
            objTable.Fields.Add("Field_13_6", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "Arbeidsfør fra og med");
            objTable.Fields.Add("Field_13_7_1", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Har du avviklet - Ja");
            objTable.Fields.Add("Field_13_7_2", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Har du avviklet - Nei");
            // Field_13_8_1 and Field_13_8_2 form an f.o.m/t.o.m date pair. Field_13_13_1 and
            // Field_13_13_2 below have the same shape.
            objTable.Fields.Add("Field_13_8_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "tidsrom - f.o.m");
            objTable.Fields.Add("Field_13_8_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "tidsrom - t.o.m");
            objTable.Fields.Add("Field_13_9", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Har du arbeid utenfor Norge");
            objTable.Fields.Add("Field_13_10", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Har du midlertidig arbeid i Norge");
            objTable.Fields.Add("Field_13_11", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Er du bosatt i utlandet");
            objTable.Fields.Add("Field_13_12_1", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Skal du oppholde deg i utlandet - Ja");
            objTable.Fields.Add("Field_13_12_2", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Skal du oppholde deg i utlandet - Nei");
            objTable.Fields.Add("Field_13_13_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "tidsrom - f.o.m");
            objTable.Fields.Add("Field_13_13_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, AppVer, "tidsrom - t.o.m");
            objTable.Fields.Add("Field_13_14_1", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Mottar du lønn fra arbeidsgiver - Ja");
            objTable.Fields.Add("Field_13_14_2", FieldType.opBit, true, OpusAppVer.Opus71, AppVer, "Mottar du lønn fra arbeidsgiver - Nei");
            // Field_13_15 is described as Dato but stored as 20-character text rather than a
            // smalldatetime.
            objTable.Fields.Add("Field_13_15", FieldType.opVarchar, 20, true, OpusAppVer.Opus71, AppVer, "Dato");

            //Gamle
            objTable.Fields.Add("OldPatient_ID", FieldType.opInt, true, OpusAppVer.Opus71, AppVer);
            objTable.Fields.Add("OldRespBusiness_ID", FieldType.opInt, true, OpusAppVer.Opus71, AppVer);
            objTable.Fields.Add("OldRespEmployee_ID", FieldType.opInt, true, OpusAppVer.Opus71, AppVer);

            // The method returns the objTable it registered in objDB.Tables, now carrying every
            // column defined above.
            return objTable;
        }

    }
}
