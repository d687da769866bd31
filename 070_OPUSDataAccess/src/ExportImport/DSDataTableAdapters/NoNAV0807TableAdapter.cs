/*
 * Writes one row of 93 values to the database through the insert command of an adapter this
 * component exposes as this.Adapter. The single Insert method copies each argument into the
 * command's parameter collection by fixed position, turning missing values into database NULL, and
 * then runs the command. It opens the command's connection only when it is not already open. It
 * closes the connection again only if it was closed before the call, so a caller that opened the
 * connection keeps control of it. The result is the affected-row count reported by the provider.
 */
namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters {
    
    
    public partial class NoNAV0807TableAdapter : global::System.ComponentModel.Component {
        
        /// <summary>
        /// Insert has no link between an argument and a command parameter other than position:
        /// argument k is always written to Parameters[k], from User_ID at index 0 to Field_C_12 at
        /// index 92. The command's parameter collection must therefore hold at least 93 entries in
        /// this same order. Adding, removing or reordering a parameter on either side shifts every
        /// later value into the wrong column without any error here. The DataObjectMethodAttribute
        /// with Insert and true marks this method as the default insert method for data-source
        /// controls that look for one.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Insert, true)]
        public virtual int Insert(global::System.Nullable<int> User_ID, global::System.Nullable<int> Business_ID, global::System.Nullable<int> Employee_ID, global::System.Nullable<int> Patient_ID, global::System.Nullable<global::System.DateTime> RegDate, bool Field_0_1, bool Field_0_2, bool Field_0_3, string Field_1_1, string Field_1_2, string Field_1_3, string Field_1_4, string Field_1_5_1, string Field_1_5_2, string Field_1_6, bool Field_1_7, string Field_1_8, string Field_1_9, string Field_2_1, string Field_2_2, bool Field_2_3_1, bool Field_2_3_2, bool Field_2_4, bool Field_2_5, bool Field_2_6_1, global::System.Nullable<global::System.DateTime> Field_2_6_2, global::System.Nullable<global::System.DateTime> Field_2_7, global::System.Nullable<global::System.DateTime> Field_2_8_1, global::System.Nullable<global::System.DateTime> Field_2_8_2, bool Field_2_9, global::System.Nullable<global::System.DateTime> Field_3_1_1, global::System.Nullable<global::System.DateTime> Field_3_1_2, global::System.Nullable<global::System.DateTime> Field_4_1a_1, global::System.Nullable<global::System.DateTime> Field_4_1a_2, string Field_4_1a_3, global::System.Nullable<global::System.DateTime> Field_4_1b_1, global::System.Nullable<global::System.DateTime> Field_4_1b_2, string Field_4_1b_3, global::System.Nullable<global::System.DateTime> Field_4_2_1, global::System.Nullable<global::System.DateTime> Field_4_2_2, global::System.Nullable<global::System.DateTime> Field_4_3_1, global::System.Nullable<global::System.DateTime> Field_4_3_2, string Field_4_4_1, global::System.Nullable<global::System.DateTime> Field_4_4_2, global::System.Nullable<global::System.DateTime> Field_4_4_3, bool Field_4_5, string Field_5, bool Field_5_1, bool Field_6_1, bool Field_6_2, string Field_6_3, global::System.Nullable<global::System.DateTime> Field_7_2, bool Field_8_1_1, bool Field_8_1_2, bool Field_8_1_3, bool Field_8_1_4, bool Field_8_1_5, bool Field_8_1_6, bool Field_8_1_7, string Field_8_1_8, global::System.Nullable<global::System.DateTime> Field_8_2, string Field_8_3, bool Field_8_4, bool Field_8_5_1, bool Field_8_5_2, string Field_8_5_3, global::System.Nullable<global::System.DateTime> Field_8_6, bool Field_8_7_1, bool Field_8_7_2, global::System.Nullable<global::System.DateTime> Field_8_8_1, global::System.Nullable<global::System.DateTime> Field_8_8_2, bool Field_8_9, bool Field_8_10, bool Field_8_11, bool Field_8_12_1, bool Field_8_12_2, global::System.Nullable<global::System.DateTime> Field_8_13_1, global::System.Nullable<global::System.DateTime> Field_8_13_2, bool Field_8_14_1, bool Field_8_14_2, string Field_8_15, string Field_C_1, string Field_C_2, string Field_C_3, string Field_C_4, string Field_C_5, string Field_C_6, string Field_C_7, string Field_C_8, string Field_C_9, global::System.Nullable<global::System.DateTime> Field_C_10, string Field_C_11, string Field_C_12) {
            // The four id arguments and RegDate are nullable. Each one follows the same two-way
            // choice: a present value is unwrapped and written, and an absent one becomes
            // DBNull.Value. For example, Business_ID = 42 sends 42, while Business_ID = null sends
            // a database NULL.
            if ((User_ID.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[0].Value = ((int)(User_ID.Value));
            }
            else {
                // DBNull.Value is the ADO.NET marker for a database NULL. It is written explicitly
                // so that an absent value reaches the database as NULL, rather than leaving the
                // parameter with a plain null or with the value from an earlier call.
                this.Adapter.InsertCommand.Parameters[0].Value = global::System.DBNull.Value;
            }
            if ((Business_ID.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[1].Value = ((int)(Business_ID.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[1].Value = global::System.DBNull.Value;
            }
            if ((Employee_ID.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[2].Value = ((int)(Employee_ID.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[2].Value = global::System.DBNull.Value;
            }
            if ((Patient_ID.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[3].Value = ((int)(Patient_ID.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[3].Value = global::System.DBNull.Value;
            }
            // RegDate is copied as given, with no conversion of time zone or precision here.
            // Whatever DateTime the caller passes, including its Kind, is what the provider
            // receives.
            if ((RegDate.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[4].Value = ((System.DateTime)(RegDate.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[4].Value = global::System.DBNull.Value;
            }
            // Boolean arguments are not nullable, so they can never produce a NULL. A flag the
            // caller leaves unset arrives as false and is stored as false.
            this.Adapter.InsertCommand.Parameters[5].Value = ((bool)(Field_0_1));
            this.Adapter.InsertCommand.Parameters[6].Value = ((bool)(Field_0_2));
            this.Adapter.InsertCommand.Parameters[7].Value = ((bool)(Field_0_3));
            // For string arguments, only a null reference becomes a database NULL. An empty string
            // is not null and is sent as empty text, so callers that want NULL for blank input
            // must pass null themselves.
            if ((Field_1_1 == null)) {
                this.Adapter.InsertCommand.Parameters[8].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[8].Value = ((string)(Field_1_1));
            }
            if ((Field_1_2 == null)) {
                this.Adapter.InsertCommand.Parameters[9].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[9].Value = ((string)(Field_1_2));
            }
            if ((Field_1_3 == null)) {
                this.Adapter.InsertCommand.Parameters[10].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[10].Value = ((string)(Field_1_3));
            }
            if ((Field_1_4 == null)) {
                this.Adapter.InsertCommand.Parameters[11].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[11].Value = ((string)(Field_1_4));
            }
            if ((Field_1_5_1 == null)) {
                this.Adapter.InsertCommand.Parameters[12].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[12].Value = ((string)(Field_1_5_1));
            }
            if ((Field_1_5_2 == null)) {
                this.Adapter.InsertCommand.Parameters[13].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[13].Value = ((string)(Field_1_5_2));
            }
            if ((Field_1_6 == null)) {
                this.Adapter.InsertCommand.Parameters[14].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[14].Value = ((string)(Field_1_6));
            }
            // Field_1_7 is a bool placed between string arguments. Types are interleaved across
            // the signature, and the index still follows the argument's position: here it is 15,
            // right after Field_1_6 at 14.
            this.Adapter.InsertCommand.Parameters[15].Value = ((bool)(Field_1_7));
            if ((Field_1_8 == null)) {
                this.Adapter.InsertCommand.Parameters[16].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[16].Value = ((string)(Field_1_8));
            }
            if ((Field_1_9 == null)) {
                this.Adapter.InsertCommand.Parameters[17].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[17].Value = ((string)(Field_1_9));
            }
            // Field_2_1 and Field_2_2 at indexes 18 and 19 follow the same null-string rule as the
            // section before them.
            if ((Field_2_1 == null)) {
                this.Adapter.InsertCommand.Parameters[18].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[18].Value = ((string)(Field_2_1));
            }
            if ((Field_2_2 == null)) {
                this.Adapter.InsertCommand.Parameters[19].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[19].Value = ((string)(Field_2_2));
            }
            // The five flags from Field_2_3_1 to Field_2_6_1 fill indexes 20 through 24 in one
            // run. Each is boxed into the parameter's object Value unchanged.
            this.Adapter.InsertCommand.Parameters[20].Value = ((bool)(Field_2_3_1));
            this.Adapter.InsertCommand.Parameters[21].Value = ((bool)(Field_2_3_2));
            this.Adapter.InsertCommand.Parameters[22].Value = ((bool)(Field_2_4));
            this.Adapter.InsertCommand.Parameters[23].Value = ((bool)(Field_2_5));
            this.Adapter.InsertCommand.Parameters[24].Value = ((bool)(Field_2_6_1));
            // Nullable DateTime arguments use the same HasValue test as the ids. Field_2_6_2 at
            // index 25 pairs with the flag Field_2_6_1 at index 24, but the two are set
            // independently. Passing true with a null date stores a set flag next to a NULL date,
            // and nothing here checks that such pairs agree.
            if ((Field_2_6_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[25].Value = ((System.DateTime)(Field_2_6_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[25].Value = global::System.DBNull.Value;
            }
            if ((Field_2_7.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[26].Value = ((System.DateTime)(Field_2_7.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[26].Value = global::System.DBNull.Value;
            }
            if ((Field_2_8_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[27].Value = ((System.DateTime)(Field_2_8_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[27].Value = global::System.DBNull.Value;
            }
            if ((Field_2_8_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[28].Value = ((System.DateTime)(Field_2_8_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[28].Value = global::System.DBNull.Value;
            }
            // Field_2_9 at index 29 is a lone flag between the date group at 25–28 and the dates
            // of section 3 at 30–31.
            this.Adapter.InsertCommand.Parameters[29].Value = ((bool)(Field_2_9));
            if ((Field_3_1_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[30].Value = ((System.DateTime)(Field_3_1_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[30].Value = global::System.DBNull.Value;
            }
            if ((Field_3_1_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[31].Value = ((System.DateTime)(Field_3_1_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[31].Value = global::System.DBNull.Value;
            }
            // Indexes 32 to 37 hold two triples, Field_4_1a and Field_4_1b, each made of two
            // nullable dates followed by a string. Each member of a triple is converted to NULL on
            // its own, so a row can carry a partial triple.
            if ((Field_4_1a_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[32].Value = ((System.DateTime)(Field_4_1a_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[32].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1a_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[33].Value = ((System.DateTime)(Field_4_1a_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[33].Value = global::System.DBNull.Value;
            }
            // This string sits between dates and uses a null check, not HasValue, because string
            // is a reference type and has no HasValue property.
            if ((Field_4_1a_3 == null)) {
                this.Adapter.InsertCommand.Parameters[34].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[34].Value = ((string)(Field_4_1a_3));
            }
            if ((Field_4_1b_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[35].Value = ((System.DateTime)(Field_4_1b_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[35].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1b_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[36].Value = ((System.DateTime)(Field_4_1b_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[36].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1b_3 == null)) {
                this.Adapter.InsertCommand.Parameters[37].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[37].Value = ((string)(Field_4_1b_3));
            }
            if ((Field_4_2_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[38].Value = ((System.DateTime)(Field_4_2_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[38].Value = global::System.DBNull.Value;
            }
            if ((Field_4_2_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[39].Value = ((System.DateTime)(Field_4_2_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[39].Value = global::System.DBNull.Value;
            }
            // Field_4_3_1 and Field_4_3_2 at indexes 40 and 41 are another independent pair of
            // nullable dates.
            if ((Field_4_3_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[40].Value = ((System.DateTime)(Field_4_3_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[40].Value = global::System.DBNull.Value;
            }
            if ((Field_4_3_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[41].Value = ((System.DateTime)(Field_4_3_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[41].Value = global::System.DBNull.Value;
            }
            // Field_4_4_1 is the string head of a triple whose two dates follow at indexes 43 and
            // 44. This is the reverse of the 4_1a and 4_1b ordering, so positions cannot be
            // inferred from a pattern and must be read off the signature.
            if ((Field_4_4_1 == null)) {
                this.Adapter.InsertCommand.Parameters[42].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[42].Value = ((string)(Field_4_4_1));
            }
            if ((Field_4_4_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[43].Value = ((System.DateTime)(Field_4_4_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[43].Value = global::System.DBNull.Value;
            }
            if ((Field_4_4_3.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[44].Value = ((System.DateTime)(Field_4_4_3.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[44].Value = global::System.DBNull.Value;
            }
            // Field_4_5 at index 45 is the last entry of section 4. Field_5 follows at 46 as a
            // nullable string, and then the flags Field_5_1, Field_6_1 and Field_6_2 fill 47 to
            // 49.
            this.Adapter.InsertCommand.Parameters[45].Value = ((bool)(Field_4_5));
            if ((Field_5 == null)) {
                this.Adapter.InsertCommand.Parameters[46].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[46].Value = ((string)(Field_5));
            }
            this.Adapter.InsertCommand.Parameters[47].Value = ((bool)(Field_5_1));
            this.Adapter.InsertCommand.Parameters[48].Value = ((bool)(Field_6_1));
            this.Adapter.InsertCommand.Parameters[49].Value = ((bool)(Field_6_2));
            if ((Field_6_3 == null)) {
                this.Adapter.InsertCommand.Parameters[50].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[50].Value = ((string)(Field_6_3));
            }
            // Field_7_2 at index 51 is the only argument from section 7 in the signature. Position
            // 51 follows directly after Field_6_3 at 50, with no gap.
            if ((Field_7_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[51].Value = ((System.DateTime)(Field_7_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[51].Value = global::System.DBNull.Value;
            }
            // The seven flags Field_8_1_1 to Field_8_1_7 occupy indexes 52 to 58. The free-text
            // Field_8_1_8 follows at 59 and may be NULL, while these flags are always true or
            // false.
            this.Adapter.InsertCommand.Parameters[52].Value = ((bool)(Field_8_1_1));
            this.Adapter.InsertCommand.Parameters[53].Value = ((bool)(Field_8_1_2));
            this.Adapter.InsertCommand.Parameters[54].Value = ((bool)(Field_8_1_3));
            this.Adapter.InsertCommand.Parameters[55].Value = ((bool)(Field_8_1_4));
            this.Adapter.InsertCommand.Parameters[56].Value = ((bool)(Field_8_1_5));
            this.Adapter.InsertCommand.Parameters[57].Value = ((bool)(Field_8_1_6));
            this.Adapter.InsertCommand.Parameters[58].Value = ((bool)(Field_8_1_7));
            if ((Field_8_1_8 == null)) {
                this.Adapter.InsertCommand.Parameters[59].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[59].Value = ((string)(Field_8_1_8));
            }
            if ((Field_8_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[60].Value = ((System.DateTime)(Field_8_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[60].Value = global::System.DBNull.Value;
            }
            if ((Field_8_3 == null)) {
                this.Adapter.InsertCommand.Parameters[61].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[61].Value = ((string)(Field_8_3));
            }
            // Field_8_4 through Field_8_5_2 are three flags at 62 to 64. The nullable string
            // Field_8_5_3 follows at 65, and then the nullable date Field_8_6 at 66.
            this.Adapter.InsertCommand.Parameters[62].Value = ((bool)(Field_8_4));
            this.Adapter.InsertCommand.Parameters[63].Value = ((bool)(Field_8_5_1));
            this.Adapter.InsertCommand.Parameters[64].Value = ((bool)(Field_8_5_2));
            if ((Field_8_5_3 == null)) {
                this.Adapter.InsertCommand.Parameters[65].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[65].Value = ((string)(Field_8_5_3));
            }
            if ((Field_8_6.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[66].Value = ((System.DateTime)(Field_8_6.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[66].Value = global::System.DBNull.Value;
            }
            this.Adapter.InsertCommand.Parameters[67].Value = ((bool)(Field_8_7_1));
            this.Adapter.InsertCommand.Parameters[68].Value = ((bool)(Field_8_7_2));
            // Field_8_8_1 and Field_8_8_2 at indexes 69 and 70 are a nullable date pair set
            // independently. Either, both or neither may become NULL.
            if ((Field_8_8_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[69].Value = ((System.DateTime)(Field_8_8_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[69].Value = global::System.DBNull.Value;
            }
            if ((Field_8_8_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[70].Value = ((System.DateTime)(Field_8_8_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[70].Value = global::System.DBNull.Value;
            }
            // Indexes 71 to 75 are five consecutive flags, from Field_8_9 to Field_8_12_2.
            this.Adapter.InsertCommand.Parameters[71].Value = ((bool)(Field_8_9));
            this.Adapter.InsertCommand.Parameters[72].Value = ((bool)(Field_8_10));
            this.Adapter.InsertCommand.Parameters[73].Value = ((bool)(Field_8_11));
            this.Adapter.InsertCommand.Parameters[74].Value = ((bool)(Field_8_12_1));
            this.Adapter.InsertCommand.Parameters[75].Value = ((bool)(Field_8_12_2));
            // Field_8_13_1 and Field_8_13_2 at 76 and 77 are another independent pair of nullable
            // dates. The flags Field_8_14_1 and Field_8_14_2 follow at 78 and 79.
            if ((Field_8_13_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[76].Value = ((System.DateTime)(Field_8_13_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[76].Value = global::System.DBNull.Value;
            }
            if ((Field_8_13_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[77].Value = ((System.DateTime)(Field_8_13_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[77].Value = global::System.DBNull.Value;
            }
            this.Adapter.InsertCommand.Parameters[78].Value = ((bool)(Field_8_14_1));
            this.Adapter.InsertCommand.Parameters[79].Value = ((bool)(Field_8_14_2));
            if ((Field_8_15 == null)) {
                this.Adapter.InsertCommand.Parameters[80].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[80].Value = ((string)(Field_8_15));
            }
            // The Field_C arguments fill indexes 81 to 92. All are nullable strings except
            // Field_C_10, which is a nullable date at index 90.
            if ((Field_C_1 == null)) {
                this.Adapter.InsertCommand.Parameters[81].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[81].Value = ((string)(Field_C_1));
            }
            if ((Field_C_2 == null)) {
                this.Adapter.InsertCommand.Parameters[82].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[82].Value = ((string)(Field_C_2));
            }
            if ((Field_C_3 == null)) {
                this.Adapter.InsertCommand.Parameters[83].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[83].Value = ((string)(Field_C_3));
            }
            if ((Field_C_4 == null)) {
                this.Adapter.InsertCommand.Parameters[84].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[84].Value = ((string)(Field_C_4));
            }
            if ((Field_C_5 == null)) {
                this.Adapter.InsertCommand.Parameters[85].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[85].Value = ((string)(Field_C_5));
            }
            if ((Field_C_6 == null)) {
                this.Adapter.InsertCommand.Parameters[86].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[86].Value = ((string)(Field_C_6));
            }
            if ((Field_C_7 == null)) {
                this.Adapter.InsertCommand.Parameters[87].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[87].Value = ((string)(Field_C_7));
            }
            if ((Field_C_8 == null)) {
                this.Adapter.InsertCommand.Parameters[88].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[88].Value = ((string)(Field_C_8));
            }
            if ((Field_C_9 == null)) {
                this.Adapter.InsertCommand.Parameters[89].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[89].Value = ((string)(Field_C_9));
            }
            // Field_C_10 is the only date in the C group, so it is the one C entry tested with
            // HasValue instead of a null reference check.
            if ((Field_C_10.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[90].Value = ((System.DateTime)(Field_C_10.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[90].Value = global::System.DBNull.Value;
            }
            if ((Field_C_11 == null)) {
                this.Adapter.InsertCommand.Parameters[91].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[91].Value = ((string)(Field_C_11));
            }
            // Field_C_12 at index 92 is the last assignment. Every branch above writes its index,
            // so each call sets all 93 parameters from 0 to 92, and no value from an earlier call
            // on the same command survives into this one.
            if ((Field_C_12 == null)) {
                this.Adapter.InsertCommand.Parameters[92].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[92].Value = ((string)(Field_C_12));
            }
            // The state is captured before any change, so the finally block can restore the
            // connection to how the caller left it.
            global::System.Data.ConnectionState previousConnectionState = this.Adapter.InsertCommand.Connection.State;
            // ConnectionState is a flags enumeration, so the test masks out the Open bit instead
            // of comparing for equality. A state that includes Open alongside other bits still
            // counts as open and is not opened a second time.
            if (((this.Adapter.InsertCommand.Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                // Open() is reached only when the Open bit is clear. Any exception it throws
                // leaves this method before the try block, so no close is attempted.
                this.Adapter.InsertCommand.Connection.Open();
            }
            int returnValue;
            try {
                // ExecuteNonQuery runs the insert and returns the provider's count of affected
                // rows. An exception from the database propagates to the caller after the finally
                // block has run.
                returnValue = this.Adapter.InsertCommand.ExecuteNonQuery();
            }
            finally {
                // Only a connection that was Closed before the call is closed here. Trace: Closed
                // before, then opened, executed and closed again. Open before, then not opened and
                // left open. Any other prior state is left as the code found or made it. This lets
                // a caller keep one connection open across several calls, for example inside its
                // own transaction scope.
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    this.Adapter.InsertCommand.Connection.Close();
                }
            }
            // The value returned is the row count from ExecuteNonQuery, unchanged. Callers that
            // need to confirm the insert should check it themselves.
            return returnValue;
        }
    }
}
