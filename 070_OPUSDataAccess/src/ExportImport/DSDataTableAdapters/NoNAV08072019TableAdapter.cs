/*
 * Deletes one stored record through the adapter's delete command. The command gets the record's
 * integer keys and the original value of every other field the method takes. The single method
 * copies its 89 arguments into the command's parameter collection by fixed position. The five
 * integer keys and the registration date go in directly. Each of the 83 string or nullable
 * arguments fills a pair of slots: an is-null flag, then either the value or DBNull. The method
 * then opens the command's connection if needed, runs the command and returns the affected row
 * count, and it closes the connection again only if it had been closed before the call.
 */
namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters {
    /// <summary>
    ///Represents the connection and commands used to retrieve and save data.
    ///</summary>
    public partial class NoNAV08072019TableAdapter : global::System.ComponentModel.Component {
        /// <summary>
        /// Fills all 172 positions of the delete command's parameter collection from the arguments,
        /// runs the command and returns what ExecuteNonQuery reports as the number of rows
        /// affected. The DataObjectMethod attribute marks this as the default Delete method for
        /// data source controls that discover methods through that attribute, and
        /// DebuggerNonUserCode lets the debugger step over the body. Arguments map to slots by
        /// order, never by name, so the argument list, the literal slot numbers below and the
        /// command's parameter collection have to change together or values land in the wrong
        /// parameters.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Delete, true)]
        public virtual int Delete(
                    int Original_NoNAV08072019ID, 
                    int Original_User_ID, 
                    int Original_Business_ID, 
                    int Original_Employee_ID, 
                    int Original_Patient_ID, 
                    string Original_BarCode, 
                    System.DateTime Original_RegDate, 
                    System.Nullable<System.DateTime> Original_Field_0, 
                    string Original_Field_1_1_1, 
                    string Original_Field_1_1_2, 
                    string Original_Field_1_2, 
                    string Original_Field_1_3, 
                    string Original_Field_1_4, 
                    string Original_Field_1_5, 
                    System.Nullable<int> Original_Field_2_1, 
                    string Original_Field_2_1_1, 
                    string Original_Field_2_2, 
                    string Original_Field_2_3, 
                    string Original_Field_2_4, 
                    System.Nullable<int> Original_Field_3_1_1, 
                    string Original_Field_3_1_1_1, 
                    string Original_Field_3_1_2, 
                    string Original_Field_3_1_3, 
                    System.Nullable<int> Original_Field_3_2_1, 
                    string Original_Field_3_2_1_1, 
                    string Original_Field_3_2_2, 
                    string Original_Field_3_2_3, 
                    System.Nullable<int> Original_Field_3_3_1, 
                    string Original_Field_3_3_1_1, 
                    string Original_Field_3_3_2, 
                    System.Nullable<bool> Original_Field_3_4, 
                    System.Nullable<bool> Original_Field_3_5, 
                    System.Nullable<System.DateTime> Original_Field_3_6, 
                    System.Nullable<bool> Original_Field_3_7, 
                    System.Nullable<System.DateTime> Original_Field_4_1_1, 
                    System.Nullable<System.DateTime> Original_Field_4_1_2, 
                    System.Nullable<System.DateTime> Original_Field_4_2_1, 
                    System.Nullable<System.DateTime> Original_Field_4_2_2, 
                    string Original_Field_4_2_3, 
                    System.Nullable<bool> Original_Field_4_2_4, 
                    System.Nullable<System.DateTime> Original_Field_4_3_1, 
                    System.Nullable<System.DateTime> Original_Field_4_3_2, 
                    System.Nullable<bool> Original_Field_4_3_3, 
                    System.Nullable<bool> Original_Field_4_3_4, 
                    System.Nullable<System.DateTime> Original_Field_4_4_1, 
                    System.Nullable<System.DateTime> Original_Field_4_4_2, 
                    string Original_Field_4_4_3, 
                    System.Nullable<System.DateTime> Original_Field_4_5_1, 
                    System.Nullable<System.DateTime> Original_Field_4_5_2, 
                    System.Nullable<bool> Original_Field_5_1, 
                    string Original_Field_7_2, 
                    string Original_Field_7_3, 
                    System.Nullable<bool> Original_Field_8_1, 
                    string Original_Field_8_2, 
                    System.Nullable<System.DateTime> Original_Field_11_1, 
                    string Original_Field_11_2, 
                    string Original_Field_12_2, 
                    string Original_Field_12_4, 
                    string Original_Field_12_5, 
                    string Original_Field_12_6, 
                    System.Nullable<bool> Original_Field_13_1_1, 
                    System.Nullable<bool> Original_Field_13_1_2, 
                    System.Nullable<bool> Original_Field_13_1_3, 
                    System.Nullable<bool> Original_Field_13_1_4, 
                    System.Nullable<bool> Original_Field_13_1_5, 
                    System.Nullable<bool> Original_Field_13_1_6, 
                    System.Nullable<bool> Original_Field_13_1_7, 
                    string Original_Field_13_1_8, 
                    System.Nullable<System.DateTime> Original_Field_13_2, 
                    string Original_Field_13_3, 
                    System.Nullable<bool> Original_Field_13_4, 
                    System.Nullable<bool> Original_Field_13_5_1, 
                    System.Nullable<bool> Original_Field_13_5_2, 
                    string Original_Field_13_5_3, 
                    System.Nullable<System.DateTime> Original_Field_13_6, 
                    System.Nullable<bool> Original_Field_13_7_1, 
                    System.Nullable<bool> Original_Field_13_7_2, 
                    System.Nullable<System.DateTime> Original_Field_13_8_1, 
                    System.Nullable<System.DateTime> Original_Field_13_8_2, 
                    System.Nullable<bool> Original_Field_13_9, 
                    System.Nullable<bool> Original_Field_13_10, 
                    System.Nullable<bool> Original_Field_13_11, 
                    System.Nullable<bool> Original_Field_13_12_1, 
                    System.Nullable<bool> Original_Field_13_12_2, 
                    System.Nullable<System.DateTime> Original_Field_13_13_1, 
                    System.Nullable<System.DateTime> Original_Field_13_13_2, 
                    System.Nullable<bool> Original_Field_13_14_1, 
                    System.Nullable<bool> Original_Field_13_14_2, 
                    string Original_Field_13_15) {
            // Slots 0 to 4 take the five non-nullable integer arguments with no flag, because an
            // int argument can never be null. The casts are identity conversions whose only effect
            // is boxing the value into the object-typed Value property. If DeleteCommand has not
            // been set, this first access throws NullReferenceException before any parameter is
            // written.
            this.Adapter.DeleteCommand.Parameters[0].Value = ((int)(Original_NoNAV08072019ID));
            this.Adapter.DeleteCommand.Parameters[1].Value = ((int)(Original_User_ID));
            this.Adapter.DeleteCommand.Parameters[2].Value = ((int)(Original_Business_ID));
            this.Adapter.DeleteCommand.Parameters[3].Value = ((int)(Original_Employee_ID));
            // Original_Patient_ID closes the run of unflagged keys at slot 4, so the first
            // flag/value pair starts at slot 5 with Original_BarCode.
            this.Adapter.DeleteCommand.Parameters[4].Value = ((int)(Original_Patient_ID));
            // A string original takes two slots. When Original_BarCode is null, slot 5 gets a
            // boxed 1 and slot 6 gets DBNull; otherwise slot 5 gets 0 and slot 6 the text. The
            // flag always equals 1 exactly when its value slot holds DBNull, so the command can
            // tell a missing original from a real one. In SQL an equality test against NULL never
            // succeeds, so a value parameter alone could not single out a stored NULL.
            if ((Original_BarCode == null)) {
                this.Adapter.DeleteCommand.Parameters[5].Value = ((object)(1));
                // DBNull.Value, not a C# null, is what a database parameter needs to carry a
                // database NULL, so the null argument is translated here rather than passed
                // through.
                this.Adapter.DeleteCommand.Parameters[6].Value = global::System.DBNull.Value;
            }
            else {
                // The flag is a boxed int, 0 or 1, not a bool. The value branch casts to string
                // only to document the type; the argument is already a string.
                this.Adapter.DeleteCommand.Parameters[5].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[6].Value = ((string)(Original_BarCode));
            }
            // RegDate has no flag slot because its argument is a non-nullable DateTime, so slot 7
            // always receives a concrete date. Worked placement: slots 0 to 4 hold the keys, 5 and
            // 6 the BarCode pair, and 7 RegDate, so the next pair begins at 8.
            this.Adapter.DeleteCommand.Parameters[7].Value = ((System.DateTime)(Original_RegDate));
            // Nullable arguments test HasValue and put the value branch first. The flag 0
            // therefore appears in the if and 1 in the else, the reverse of the string blocks, yet
            // both shapes keep the same rule that flag 1 goes with DBNull. Value is read only
            // inside the HasValue branch, because reading Value on an empty Nullable throws
            // InvalidOperationException.
            if ((Original_Field_0.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[8].Value = ((object)(0));
                // The whole DateTime, time of day included, is placed in slot 9 unchanged; no
                // truncation or conversion happens in this method.
                this.Adapter.DeleteCommand.Parameters[9].Value = ((System.DateTime)(Original_Field_0.Value));
            }
            else {
                // A missing Original_Field_0 gives slot 8 the flag 1 and slot 9 DBNull, the same
                // pair a null string produces in its own slots.
                this.Adapter.DeleteCommand.Parameters[8].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[9].Value = global::System.DBNull.Value;
            }
            // From here on, flagged argument number k, counting Original_Field_0 as k = 0, owns
            // slots 8 + 2k and 9 + 2k. Original_Field_1_1_1 is k = 1, so it fills 10 and 11. The
            // six strings Original_Field_1_1_1 through Original_Field_1_5 together cover slots 10
            // to 21.
            if ((Original_Field_1_1_1 == null)) {
                this.Adapter.DeleteCommand.Parameters[10].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[11].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[10].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[11].Value = ((string)(Original_Field_1_1_1));
            }
            // Original_Field_1_1_2 is k = 2, with its flag in 12 and its value in 13. Inserting a
            // new argument anywhere before it would shift every later slot by two, so every
            // literal index after the insertion point would need renumbering in step with the
            // command's collection.
            if ((Original_Field_1_1_2 == null)) {
                this.Adapter.DeleteCommand.Parameters[12].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[13].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[12].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[13].Value = ((string)(Original_Field_1_1_2));
            }
            // Original_Field_1_2 is k = 3, giving 8 + 6 = 14 for the flag and 15 for the value.
            // String arguments are tested only against null, so any non-null text, whatever it
            // holds, takes the value branch with flag 0.
            if ((Original_Field_1_2 == null)) {
                this.Adapter.DeleteCommand.Parameters[14].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[15].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[14].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[15].Value = ((string)(Original_Field_1_2));
            }
            if ((Original_Field_1_3 == null)) {
                this.Adapter.DeleteCommand.Parameters[16].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[17].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[16].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[17].Value = ((string)(Original_Field_1_3));
            }
            // Original_Field_1_4 at 18 and 19 is k = 5. Each block writes both of its slots on
            // both branches, so no slot keeps a value from an earlier call of this method.
            if ((Original_Field_1_4 == null)) {
                this.Adapter.DeleteCommand.Parameters[18].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[19].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[18].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[19].Value = ((string)(Original_Field_1_4));
            }
            // Original_Field_1_5 ends the six-string run at slots 20 and 21. That is why
            // Original_Field_2_1 is k = 7 and starts at 8 + 2 × 7 = 22.
            if ((Original_Field_1_5 == null)) {
                this.Adapter.DeleteCommand.Parameters[20].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[21].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[20].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[21].Value = ((string)(Original_Field_1_5));
            }
            // Original_Field_2_1 is an int? rather than a string, so the pair layout holds but the
            // test is HasValue. A value such as 5 goes into slot 23 as a boxed int with flag 0 in
            // slot 22. A missing value puts 1 in 22 and DBNull in 23.
            if ((Original_Field_2_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[22].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[23].Value = ((int)(Original_Field_2_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[22].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[23].Value = global::System.DBNull.Value;
            }
            // Original_Field_2_1_1 through Original_Field_2_4 are strings in slots 24 to 31, four
            // pairs after the int? that opens the Field_2 group.
            if ((Original_Field_2_1_1 == null)) {
                this.Adapter.DeleteCommand.Parameters[24].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[25].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[24].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[25].Value = ((string)(Original_Field_2_1_1));
            }
            if ((Original_Field_2_2 == null)) {
                this.Adapter.DeleteCommand.Parameters[26].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[27].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[26].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[27].Value = ((string)(Original_Field_2_2));
            }
            if ((Original_Field_2_3 == null)) {
                this.Adapter.DeleteCommand.Parameters[28].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[29].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[28].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[29].Value = ((string)(Original_Field_2_3));
            }
            // Original_Field_2_4 at 30 and 31 is the last Field_2 argument. Slot 32 goes to the
            // next group's leading int?.
            if ((Original_Field_2_4 == null)) {
                this.Adapter.DeleteCommand.Parameters[30].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[31].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[30].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[31].Value = ((string)(Original_Field_2_4));
            }
            // Original_Field_3_1_1 is the second nullable int, at 32 and 33 (k = 12, since 8 + 24
            // = 32). Groups 3_1, 3_2 and 3_3 share one shape: an int? first, handled with the
            // HasValue form, then strings handled with the null test.
            if ((Original_Field_3_1_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[32].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[33].Value = ((int)(Original_Field_3_1_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[32].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[33].Value = global::System.DBNull.Value;
            }
            // Original_Field_3_1_1_1 at 34 and 35 is a string, despite its name extending that of
            // the int? before it. The block's test follows the argument's type, not its name.
            if ((Original_Field_3_1_1_1 == null)) {
                this.Adapter.DeleteCommand.Parameters[34].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[35].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[34].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[35].Value = ((string)(Original_Field_3_1_1_1));
            }
            if ((Original_Field_3_1_2 == null)) {
                this.Adapter.DeleteCommand.Parameters[36].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[37].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[36].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[37].Value = ((string)(Original_Field_3_1_2));
            }
            // Original_Field_3_1_3 at 38 and 39 closes the first Field_3 group. The next int?
            // starts at 40.
            if ((Original_Field_3_1_3 == null)) {
                this.Adapter.DeleteCommand.Parameters[38].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[39].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[38].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[39].Value = ((string)(Original_Field_3_1_3));
            }
            // Original_Field_3_2_1 at 40 and 41 opens the second int-then-strings group. Its
            // strings Original_Field_3_2_1_1, 3_2_2 and 3_2_3 follow at 42 to 47.
            if ((Original_Field_3_2_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[40].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[41].Value = ((int)(Original_Field_3_2_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[40].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[41].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_3_2_1_1 == null)) {
                this.Adapter.DeleteCommand.Parameters[42].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[43].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[42].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[43].Value = ((string)(Original_Field_3_2_1_1));
            }
            if ((Original_Field_3_2_2 == null)) {
                this.Adapter.DeleteCommand.Parameters[44].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[45].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[44].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[45].Value = ((string)(Original_Field_3_2_2));
            }
            // Original_Field_3_2_3 at 46 and 47 is k = 19. The third group's int? therefore begins
            // at 48.
            if ((Original_Field_3_2_3 == null)) {
                this.Adapter.DeleteCommand.Parameters[46].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[47].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[46].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[47].Value = ((string)(Original_Field_3_2_3));
            }
            // Original_Field_3_3_1 at 48 and 49 opens the last such group. Only two strings follow
            // it, at 50 to 53, so slot 54 goes to Original_Field_3_4 rather than to a third
            // string.
            if ((Original_Field_3_3_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[48].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[49].Value = ((int)(Original_Field_3_3_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[48].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[49].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_3_3_1_1 == null)) {
                this.Adapter.DeleteCommand.Parameters[50].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[51].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[50].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[51].Value = ((string)(Original_Field_3_3_1_1));
            }
            // Original_Field_3_3_2 at 52 and 53 is the final string of the Field_3 groups. The
            // arguments after it switch to bool? and DateTime?.
            if ((Original_Field_3_3_2 == null)) {
                this.Adapter.DeleteCommand.Parameters[52].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[53].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[52].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[53].Value = ((string)(Original_Field_3_3_2));
            }
            // Original_Field_3_4 is the first bool? argument. A true or false value is boxed into
            // slot 55 with flag 0 in 54, while a missing value gives flag 1 and DBNull. False and
            // null thus reach the command as different parameter pairs.
            if ((Original_Field_3_4.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[54].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[55].Value = ((bool)(Original_Field_3_4.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[54].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[55].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_3_5.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[56].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[57].Value = ((bool)(Original_Field_3_5.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[56].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[57].Value = global::System.DBNull.Value;
            }
            // Original_Field_3_6 is a DateTime? between bool arguments. The block shape is the
            // same and only the cast on Value differs. That cast must match the Nullable's
            // underlying type or the code does not compile.
            if ((Original_Field_3_6.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[58].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[59].Value = ((System.DateTime)(Original_Field_3_6.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[58].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[59].Value = global::System.DBNull.Value;
            }
            // Original_Field_3_7 at 60 and 61 (k = 26) ends the Field_3 arguments. The Field_4 run
            // starts at slot 62.
            if ((Original_Field_3_7.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[60].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[61].Value = ((bool)(Original_Field_3_7.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[60].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[61].Value = global::System.DBNull.Value;
            }
            // The Field_4 run covers slots 62 to 91. It is mostly DateTime? pairs, such as
            // Original_Field_4_1_1 here at 62 and 63, with a few string and bool? arguments mixed
            // in.
            if ((Original_Field_4_1_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[62].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[63].Value = ((System.DateTime)(Original_Field_4_1_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[62].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[63].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_1_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[64].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[65].Value = ((System.DateTime)(Original_Field_4_1_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[64].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[65].Value = global::System.DBNull.Value;
            }
            // Original_Field_4_2_1 and Original_Field_4_2_2 take 66 to 69. Each date is written as
            // the complete DateTime value.
            if ((Original_Field_4_2_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[66].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[67].Value = ((System.DateTime)(Original_Field_4_2_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[66].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[67].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_2_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[68].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[69].Value = ((System.DateTime)(Original_Field_4_2_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[68].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[69].Value = global::System.DBNull.Value;
            }
            // Original_Field_4_2_3 is a string among dates, so this block goes back to the null
            // test. Its slots 70 and 71 follow from k = 31, since 8 + 62 = 70.
            if ((Original_Field_4_2_3 == null)) {
                this.Adapter.DeleteCommand.Parameters[70].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[71].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[70].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[71].Value = ((string)(Original_Field_4_2_3));
            }
            // Original_Field_4_2_4 is a bool? at 72 and 73. It sits between two date groups, so a
            // change to its type would also change the form of this block.
            if ((Original_Field_4_2_4.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[72].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[73].Value = ((bool)(Original_Field_4_2_4.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[72].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[73].Value = global::System.DBNull.Value;
            }
            // Original_Field_4_3_1 and Original_Field_4_3_2 are dates at 74 to 77. The two bool?
            // arguments 4_3_3 and 4_3_4 follow at 78 to 81.
            if ((Original_Field_4_3_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[74].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[75].Value = ((System.DateTime)(Original_Field_4_3_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[74].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[75].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_3_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[76].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[77].Value = ((System.DateTime)(Original_Field_4_3_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[76].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[77].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_3_3.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[78].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[79].Value = ((bool)(Original_Field_4_3_3.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[78].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[79].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_3_4.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[80].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[81].Value = ((bool)(Original_Field_4_3_4.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[80].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[81].Value = global::System.DBNull.Value;
            }
            // Original_Field_4_4_1 and Original_Field_4_4_2 occupy 82 to 85, and the string
            // Original_Field_4_4_3 follows at 86 and 87.
            if ((Original_Field_4_4_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[82].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[83].Value = ((System.DateTime)(Original_Field_4_4_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[82].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[83].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_4_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[84].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[85].Value = ((System.DateTime)(Original_Field_4_4_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[84].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[85].Value = global::System.DBNull.Value;
            }
            // Original_Field_4_4_3 at 86 and 87 is the last string of the Field_4 run. The date
            // pair Original_Field_4_5_1 and 4_5_2 after it ends the run at slot 91.
            if ((Original_Field_4_4_3 == null)) {
                this.Adapter.DeleteCommand.Parameters[86].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[87].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[86].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[87].Value = ((string)(Original_Field_4_4_3));
            }
            if ((Original_Field_4_5_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[88].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[89].Value = ((System.DateTime)(Original_Field_4_5_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[88].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[89].Value = global::System.DBNull.Value;
            }
            // Original_Field_4_5_2 at 90 and 91 is k = 41. The next free flag slot is 8 + 2 × 42 =
            // 92.
            if ((Original_Field_4_5_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[90].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[91].Value = ((System.DateTime)(Original_Field_4_5_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[90].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[91].Value = global::System.DBNull.Value;
            }
            // Original_Field_5_1, a bool?, takes 92 and 93. Gaps in the numbering inside the
            // argument names leave no gaps in the slots, because slot numbers come only from the
            // order of the arguments.
            if ((Original_Field_5_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[92].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[93].Value = ((bool)(Original_Field_5_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[92].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[93].Value = global::System.DBNull.Value;
            }
            // Original_Field_7_2 and Original_Field_7_3 are strings at 94 to 97.
            // Original_Field_8_1 (bool?) follows at 98 and 99, then Original_Field_8_2 (string) at
            // 100 and 101.
            if ((Original_Field_7_2 == null)) {
                this.Adapter.DeleteCommand.Parameters[94].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[95].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[94].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[95].Value = ((string)(Original_Field_7_2));
            }
            if ((Original_Field_7_3 == null)) {
                this.Adapter.DeleteCommand.Parameters[96].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[97].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[96].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[97].Value = ((string)(Original_Field_7_3));
            }
            // Original_Field_8_1 uses the HasValue form even though it sits between two string
            // blocks. Each block is chosen by the argument's declared type.
            if ((Original_Field_8_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[98].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[99].Value = ((bool)(Original_Field_8_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[98].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[99].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_8_2 == null)) {
                this.Adapter.DeleteCommand.Parameters[100].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[101].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[100].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[101].Value = ((string)(Original_Field_8_2));
            }
            // Original_Field_11_1, a DateTime?, fills 102 and 103 (k = 47). The string
            // Original_Field_11_2 follows at 104 and 105.
            if ((Original_Field_11_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[102].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[103].Value = ((System.DateTime)(Original_Field_11_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[102].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[103].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_11_2 == null)) {
                this.Adapter.DeleteCommand.Parameters[104].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[105].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[104].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[105].Value = ((string)(Original_Field_11_2));
            }
            // The four Field_12 strings, Original_Field_12_2, 12_4, 12_5 and 12_6, occupy slots
            // 106 to 113 in that order, one pair each.
            if ((Original_Field_12_2 == null)) {
                this.Adapter.DeleteCommand.Parameters[106].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[107].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[106].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[107].Value = ((string)(Original_Field_12_2));
            }
            if ((Original_Field_12_4 == null)) {
                this.Adapter.DeleteCommand.Parameters[108].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[109].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[108].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[109].Value = ((string)(Original_Field_12_4));
            }
            if ((Original_Field_12_5 == null)) {
                this.Adapter.DeleteCommand.Parameters[110].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[111].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[110].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[111].Value = ((string)(Original_Field_12_5));
            }
            // Original_Field_12_6 at 112 and 113 ends the Field_12 strings. The long Field_13 run
            // fills everything from 114 through 171.
            if ((Original_Field_12_6 == null)) {
                this.Adapter.DeleteCommand.Parameters[112].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[113].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[112].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[113].Value = ((string)(Original_Field_12_6));
            }
            // Seven bool? arguments, Original_Field_13_1_1 to 13_1_7, take slots 114 to 127, two
            // each. The arithmetic 114 + 2 × 7 = 128 gives the slot where the string
            // Original_Field_13_1_8 begins.
            if ((Original_Field_13_1_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[114].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[115].Value = ((bool)(Original_Field_13_1_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[114].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[115].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[116].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[117].Value = ((bool)(Original_Field_13_1_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[116].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[117].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_3.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[118].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[119].Value = ((bool)(Original_Field_13_1_3.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[118].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[119].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_4.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[120].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[121].Value = ((bool)(Original_Field_13_1_4.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[120].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[121].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_5.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[122].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[123].Value = ((bool)(Original_Field_13_1_5.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[122].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[123].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_6.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[124].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[125].Value = ((bool)(Original_Field_13_1_6.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[124].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[125].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_1_7 at 126 and 127 is the last of the seven bool? arguments in the
            // 13_1 group.
            if ((Original_Field_13_1_7.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[126].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[127].Value = ((bool)(Original_Field_13_1_7.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[126].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[127].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_1_8 at 128 and 129 is the only string in the 13_1 group, so it
            // uses the null test while its seven neighbours use HasValue.
            if ((Original_Field_13_1_8 == null)) {
                this.Adapter.DeleteCommand.Parameters[128].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[129].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[128].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[129].Value = ((string)(Original_Field_13_1_8));
            }
            // Original_Field_13_2 (DateTime?) takes 130 and 131. Original_Field_13_3 (string)
            // follows at 132 and 133, then Original_Field_13_4 (bool?) at 134 and 135.
            if ((Original_Field_13_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[130].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[131].Value = ((System.DateTime)(Original_Field_13_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[130].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[131].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_3 == null)) {
                this.Adapter.DeleteCommand.Parameters[132].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[133].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[132].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[133].Value = ((string)(Original_Field_13_3));
            }
            if ((Original_Field_13_4.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[134].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[135].Value = ((bool)(Original_Field_13_4.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[134].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[135].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_5_1 and 13_5_2 are bool? pairs at 136 to 139. The string
            // Original_Field_13_5_3 follows at 140 and 141.
            if ((Original_Field_13_5_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[136].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[137].Value = ((bool)(Original_Field_13_5_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[136].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[137].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_5_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[138].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[139].Value = ((bool)(Original_Field_13_5_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[138].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[139].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_5_3 == null)) {
                this.Adapter.DeleteCommand.Parameters[140].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[141].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[140].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[141].Value = ((string)(Original_Field_13_5_3));
            }
            // Original_Field_13_6 is a DateTime? at 142 and 143 (k = 67, since 8 + 134 = 142).
            if ((Original_Field_13_6.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[142].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[143].Value = ((System.DateTime)(Original_Field_13_6.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[142].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[143].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_7_1 and 13_7_2 are bool? at 144 to 147, and the dates
            // Original_Field_13_8_1 and 13_8_2 follow at 148 to 151.
            if ((Original_Field_13_7_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[144].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[145].Value = ((bool)(Original_Field_13_7_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[144].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[145].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_7_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[146].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[147].Value = ((bool)(Original_Field_13_7_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[146].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[147].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_8_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[148].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[149].Value = ((System.DateTime)(Original_Field_13_8_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[148].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[149].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_8_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[150].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[151].Value = ((System.DateTime)(Original_Field_13_8_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[150].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[151].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_9, 13_10 and 13_11 are three consecutive bool? arguments at 152 to
            // 157.
            if ((Original_Field_13_9.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[152].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[153].Value = ((bool)(Original_Field_13_9.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[152].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[153].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_10.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[154].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[155].Value = ((bool)(Original_Field_13_10.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[154].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[155].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_11.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[156].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[157].Value = ((bool)(Original_Field_13_11.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[156].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[157].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_12_1 and 13_12_2 are bool? at 158 to 161. The dates
            // Original_Field_13_13_1 and 13_13_2 come next at 162 to 165.
            if ((Original_Field_13_12_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[158].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[159].Value = ((bool)(Original_Field_13_12_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[158].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[159].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_12_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[160].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[161].Value = ((bool)(Original_Field_13_12_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[160].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[161].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_13_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[162].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[163].Value = ((System.DateTime)(Original_Field_13_13_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[162].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[163].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_13_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[164].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[165].Value = ((System.DateTime)(Original_Field_13_13_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[164].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[165].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_14_1 and 13_14_2, both bool?, fill 166 to 169. Only one argument
            // remains after them.
            if ((Original_Field_13_14_1.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[166].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[167].Value = ((bool)(Original_Field_13_14_1.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[166].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[167].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_14_2.HasValue == true)) {
                this.Adapter.DeleteCommand.Parameters[168].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[169].Value = ((bool)(Original_Field_13_14_2.Value));
            }
            else {
                this.Adapter.DeleteCommand.Parameters[168].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[169].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_15 is the last argument, at k = 81, so 8 + 2 × 81 = 170 and 171.
            // Slot 171 is the highest index written, which means the command's collection must
            // hold at least 172 parameters or this indexing fails.
            if ((Original_Field_13_15 == null)) {
                this.Adapter.DeleteCommand.Parameters[170].Value = ((object)(1));
                this.Adapter.DeleteCommand.Parameters[171].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.DeleteCommand.Parameters[170].Value = ((object)(0));
                this.Adapter.DeleteCommand.Parameters[171].Value = ((string)(Original_Field_13_15));
            }
            // The state is captured before anything changes it, so the finally block can restore
            // what the caller had. A connection the caller already opened stays open afterwards,
            // for example one used for several commands in a row, while one found closed is closed
            // again.
            global::System.Data.ConnectionState previousConnectionState = this.Adapter.DeleteCommand.Connection.State;
            // ConnectionState is a flags enumeration, so this test masks out the Open bit instead
            // of comparing for equality. A state that includes Open counts as already open and is
            // not opened a second time; calling Open on an open connection throws.
            if (((this.Adapter.DeleteCommand.Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                // Open is called before the try. If it throws, the finally block never runs and no
                // Close is attempted on a connection that never opened. The parameter values
                // assigned above stay on the command either way.
                this.Adapter.DeleteCommand.Connection.Open();
            }
            try {
                // ExecuteNonQuery returns the number of rows the command affected, and that count
                // is passed back unchanged. A result of 0 raises no error here, so a caller that
                // must know whether a record was removed has to check the returned count itself.
                int returnValue = this.Adapter.DeleteCommand.ExecuteNonQuery();
                return returnValue;
            }
            finally {
                // The close runs whether ExecuteNonQuery returned or threw, but only when the
                // saved state was exactly Closed. A connection that was open before the call is
                // therefore left open for the caller's next command.
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    this.Adapter.DeleteCommand.Connection.Close();
                }
            }
        }
    }
}
