/*
 * Saves one edited row through the adapter's update command, receiving every new column value,
 * most prior column values and two key numbers as separate arguments instead of a DataRow. The one
 * Update method binds all 265 parameter slots of Adapter.UpdateCommand by position: slots 0 to 91
 * take the new values, 92 to 263 the prior values, and 264 the NoNAV08072019ID argument. Absent
 * values become DBNull.Value, and each nullable prior value also gets a 1/0 null flag. It then
 * opens the command's connection if needed, executes, closes a connection it found closed and
 * returns the affected-row count.
 */
#pragma warning disable 1591

namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters {
    
    
    /// <summary>
    ///Represents the connection and commands used to retrieve and save data.
    ///</summary>
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.ComponentModel.ToolboxItem(true)]
    [global::System.ComponentModel.DataObjectAttribute(true)]
    [global::System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner" +
        ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
    public partial class NoNAV08072019TableAdapter : global::System.ComponentModel.Component {
        
        /// <summary>
        /// Binding is purely by index, so the slot order here must match the order of the
        /// parameters in UpdateCommand exactly. Adding, dropping or moving a column means
        /// renumbering every later index, and a mismatch only shows up when the database receives
        /// the values. No argument is checked for length or range here. DataObjectMethodAttribute
        /// with Update and true marks this as the default update method for data-source designers.
        /// DebuggerNonUserCode makes the debugger step over it under Just My Code. The return value
        /// is the row count from ExecuteNonQuery.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Update, true)]
        public virtual int Update(int User_ID, int Business_ID, int Employee_ID, int Patient_ID, string BarCode, System.DateTime RegDate, global::System.Nullable<System.DateTime> Field_0, string Field_1_1_1, string Field_1_1_2, string Field_1_2, string Field_1_3, string Field_1_4, string Field_1_5, global::System.Nullable<int> Field_2_1, string Field_2_1_1, string Field_2_2, string Field_2_3, string Field_2_4, global::System.Nullable<int> Field_3_1_1, string Field_3_1_1_1, string Field_3_1_2, string Field_3_1_3, global::System.Nullable<int> Field_3_2_1, string Field_3_2_1_1, string Field_3_2_2, string Field_3_2_3, global::System.Nullable<int> Field_3_3_1, string Field_3_3_1_1, string Field_3_3_2, global::System.Nullable<bool> Field_3_4, global::System.Nullable<bool> Field_3_5, global::System.Nullable<System.DateTime> Field_3_6, global::System.Nullable<bool> Field_3_7, global::System.Nullable<System.DateTime> Field_4_1_1, global::System.Nullable<System.DateTime> Field_4_1_2, string Field_4_1_3, global::System.Nullable<System.DateTime> Field_4_2_1, global::System.Nullable<System.DateTime> Field_4_2_2, string Field_4_2_3, global::System.Nullable<bool> Field_4_2_4, global::System.Nullable<System.DateTime> Field_4_3_1, global::System.Nullable<System.DateTime> Field_4_3_2, global::System.Nullable<bool> Field_4_3_3, global::System.Nullable<bool> Field_4_3_4, global::System.Nullable<System.DateTime> Field_4_4_1, global::System.Nullable<System.DateTime> Field_4_4_2, string Field_4_4_3, global::System.Nullable<System.DateTime> Field_4_5_1, global::System.Nullable<System.DateTime> Field_4_5_2, global::System.Nullable<bool> Field_5_1, string Field_5_1_1, string Field_7_1, string Field_7_2, string Field_7_3, global::System.Nullable<bool> Field_8_1, string Field_8_2, string Field_9_1, global::System.Nullable<System.DateTime> Field_11_1, string Field_11_2, string Field_12_2, string Field_12_4, string Field_12_5, string Field_12_6, global::System.Nullable<bool> Field_13_1_1, global::System.Nullable<bool> Field_13_1_2, global::System.Nullable<bool> Field_13_1_3, global::System.Nullable<bool> Field_13_1_4, global::System.Nullable<bool> Field_13_1_5, global::System.Nullable<bool> Field_13_1_6, global::System.Nullable<bool> Field_13_1_7, string Field_13_1_8, global::System.Nullable<System.DateTime> Field_13_2, string Field_13_3, global::System.Nullable<bool> Field_13_4, global::System.Nullable<bool> Field_13_5_1, global::System.Nullable<bool> Field_13_5_2, string Field_13_5_3, global::System.Nullable<System.DateTime> Field_13_6, global::System.Nullable<bool> Field_13_7_1, global::System.Nullable<bool> Field_13_7_2, global::System.Nullable<System.DateTime> Field_13_8_1, global::System.Nullable<System.DateTime> Field_13_8_2, global::System.Nullable<bool> Field_13_9, global::System.Nullable<bool> Field_13_10, global::System.Nullable<bool> Field_13_11, global::System.Nullable<bool> Field_13_12_1, global::System.Nullable<bool> Field_13_12_2, global::System.Nullable<System.DateTime> Field_13_13_1, global::System.Nullable<System.DateTime> Field_13_13_2, global::System.Nullable<bool> Field_13_14_1, global::System.Nullable<bool> Field_13_14_2, string Field_13_15, int Original_NoNAV08072019ID, int Original_User_ID, int Original_Business_ID, int Original_Employee_ID, int Original_Patient_ID, string Original_BarCode, System.DateTime Original_RegDate, global::System.Nullable<System.DateTime> Original_Field_0, string Original_Field_1_1_1, string Original_Field_1_1_2, string Original_Field_1_2, string Original_Field_1_3, string Original_Field_1_4, string Original_Field_1_5, global::System.Nullable<int> Original_Field_2_1, string Original_Field_2_1_1, string Original_Field_2_2, string Original_Field_2_3, string Original_Field_2_4, global::System.Nullable<int> Original_Field_3_1_1, string Original_Field_3_1_1_1, string Original_Field_3_1_2, string Original_Field_3_1_3, global::System.Nullable<int> Original_Field_3_2_1, string Original_Field_3_2_1_1, string Original_Field_3_2_2, string Original_Field_3_2_3, global::System.Nullable<int> Original_Field_3_3_1, string Original_Field_3_3_1_1, string Original_Field_3_3_2, global::System.Nullable<bool> Original_Field_3_4, global::System.Nullable<bool> Original_Field_3_5, global::System.Nullable<System.DateTime> Original_Field_3_6, global::System.Nullable<bool> Original_Field_3_7, global::System.Nullable<System.DateTime> Original_Field_4_1_1, global::System.Nullable<System.DateTime> Original_Field_4_1_2, global::System.Nullable<System.DateTime> Original_Field_4_2_1, global::System.Nullable<System.DateTime> Original_Field_4_2_2, string Original_Field_4_2_3, global::System.Nullable<bool> Original_Field_4_2_4, global::System.Nullable<System.DateTime> Original_Field_4_3_1, global::System.Nullable<System.DateTime> Original_Field_4_3_2, global::System.Nullable<bool> Original_Field_4_3_3, global::System.Nullable<bool> Original_Field_4_3_4, global::System.Nullable<System.DateTime> Original_Field_4_4_1, global::System.Nullable<System.DateTime> Original_Field_4_4_2, string Original_Field_4_4_3, global::System.Nullable<System.DateTime> Original_Field_4_5_1, global::System.Nullable<System.DateTime> Original_Field_4_5_2, global::System.Nullable<bool> Original_Field_5_1, string Original_Field_7_2, string Original_Field_7_3, global::System.Nullable<bool> Original_Field_8_1, string Original_Field_8_2, global::System.Nullable<System.DateTime> Original_Field_11_1, string Original_Field_11_2, string Original_Field_12_2, string Original_Field_12_4, string Original_Field_12_5, string Original_Field_12_6, global::System.Nullable<bool> Original_Field_13_1_1, global::System.Nullable<bool> Original_Field_13_1_2, global::System.Nullable<bool> Original_Field_13_1_3, global::System.Nullable<bool> Original_Field_13_1_4, global::System.Nullable<bool> Original_Field_13_1_5, global::System.Nullable<bool> Original_Field_13_1_6, global::System.Nullable<bool> Original_Field_13_1_7, string Original_Field_13_1_8, global::System.Nullable<System.DateTime> Original_Field_13_2, string Original_Field_13_3, global::System.Nullable<bool> Original_Field_13_4, global::System.Nullable<bool> Original_Field_13_5_1, global::System.Nullable<bool> Original_Field_13_5_2, string Original_Field_13_5_3, global::System.Nullable<System.DateTime> Original_Field_13_6, global::System.Nullable<bool> Original_Field_13_7_1, global::System.Nullable<bool> Original_Field_13_7_2, global::System.Nullable<System.DateTime> Original_Field_13_8_1, global::System.Nullable<System.DateTime> Original_Field_13_8_2, global::System.Nullable<bool> Original_Field_13_9, global::System.Nullable<bool> Original_Field_13_10, global::System.Nullable<bool> Original_Field_13_11, global::System.Nullable<bool> Original_Field_13_12_1, global::System.Nullable<bool> Original_Field_13_12_2, global::System.Nullable<System.DateTime> Original_Field_13_13_1, global::System.Nullable<System.DateTime> Original_Field_13_13_2, global::System.Nullable<bool> Original_Field_13_14_1, global::System.Nullable<bool> Original_Field_13_14_2, string Original_Field_13_15, int NoNAV08072019ID) {
            // The four int ids cannot be null, so slots 0 to 3 receive boxed values with no DBNull
            // branch. Each call writes every slot from 0 to 264 before executing, so the command
            // never runs with a value left over from an earlier call.
            this.Adapter.UpdateCommand.Parameters[0].Value = ((int)(User_ID));
            this.Adapter.UpdateCommand.Parameters[1].Value = ((int)(Business_ID));
            this.Adapter.UpdateCommand.Parameters[2].Value = ((int)(Employee_ID));
            this.Adapter.UpdateCommand.Parameters[3].Value = ((int)(Patient_ID));
            // A null reference is the only string case mapped to DBNull.Value, the ADO.NET marker
            // for a database NULL. Any other string is passed unchanged to slot 4. The same
            // null-to-DBNull rule is repeated for every string argument below, each with its own
            // slot number.
            if ((BarCode == null)) {
                this.Adapter.UpdateCommand.Parameters[4].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[4].Value = ((string)(BarCode));
            }
            // RegDate is a plain DateTime, so slot 5 always carries a real date. This method
            // offers no way to send NULL for it, so the caller must supply either the value to
            // keep or the new one.
            this.Adapter.UpdateCommand.Parameters[5].Value = ((System.DateTime)(RegDate));
            // Nullable<DateTime> is tested with HasValue, so the value branch comes first and
            // DBNull second. This is the reverse of the string layout, with the same effect:
            // Field_0 holding a date sends that date to slot 6, and Field_0 without a value sends
            // DBNull.Value. Reading .Value only inside the HasValue branch avoids the
            // InvalidOperationException that an empty Nullable throws on that read.
            if ((Field_0.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[6].Value = ((System.DateTime)(Field_0.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[6].Value = global::System.DBNull.Value;
            }
            // Slots 7 to 12 take the Field_1 strings in argument order: Field_1_1_1 at 7,
            // Field_1_1_2 at 8, then Field_1_2 through Field_1_5 at 9 to 12. Each slot number is
            // one more than the one before it and is never derived from the argument name.
            if ((Field_1_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[7].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[7].Value = ((string)(Field_1_1_1));
            }
            if ((Field_1_1_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[8].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[8].Value = ((string)(Field_1_1_2));
            }
            if ((Field_1_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[9].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[9].Value = ((string)(Field_1_2));
            }
            if ((Field_1_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[10].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[10].Value = ((string)(Field_1_3));
            }
            if ((Field_1_4 == null)) {
                this.Adapter.UpdateCommand.Parameters[11].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[11].Value = ((string)(Field_1_4));
            }
            if ((Field_1_5 == null)) {
                this.Adapter.UpdateCommand.Parameters[12].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[12].Value = ((string)(Field_1_5));
            }
            // Field_2_1 is the first nullable int: a value such as 5 is unwrapped and boxed into
            // slot 13, and a missing value writes DBNull.Value. The other nullable ints,
            // Field_3_1_1, Field_3_2_1 and Field_3_3_1, follow the same pattern at slots 18, 22
            // and 26.
            if ((Field_2_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[13].Value = ((int)(Field_2_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[13].Value = global::System.DBNull.Value;
            }
            // Field_2_1_1, Field_2_2, Field_2_3 and Field_2_4 are strings at slots 14 to 17. They
            // close the Field_2 group before Field_3 starts at 18.
            if ((Field_2_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[14].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[14].Value = ((string)(Field_2_1_1));
            }
            if ((Field_2_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[15].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[15].Value = ((string)(Field_2_2));
            }
            if ((Field_2_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[16].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[16].Value = ((string)(Field_2_3));
            }
            if ((Field_2_4 == null)) {
                this.Adapter.UpdateCommand.Parameters[17].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[17].Value = ((string)(Field_2_4));
            }
            // Each of the three Field_3 sub-groups starts with a nullable int followed by strings.
            // Field_3_1 uses slots 18 to 21 and Field_3_2 uses 22 to 25. Field_3_3, which has one
            // string fewer, uses 26 to 28.
            if ((Field_3_1_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[18].Value = ((int)(Field_3_1_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[18].Value = global::System.DBNull.Value;
            }
            if ((Field_3_1_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[19].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[19].Value = ((string)(Field_3_1_1_1));
            }
            if ((Field_3_1_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[20].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[20].Value = ((string)(Field_3_1_2));
            }
            if ((Field_3_1_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[21].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[21].Value = ((string)(Field_3_1_3));
            }
            if ((Field_3_2_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[22].Value = ((int)(Field_3_2_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[22].Value = global::System.DBNull.Value;
            }
            if ((Field_3_2_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[23].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[23].Value = ((string)(Field_3_2_1_1));
            }
            if ((Field_3_2_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[24].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[24].Value = ((string)(Field_3_2_2));
            }
            if ((Field_3_2_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[25].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[25].Value = ((string)(Field_3_2_3));
            }
            if ((Field_3_3_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[26].Value = ((int)(Field_3_3_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[26].Value = global::System.DBNull.Value;
            }
            if ((Field_3_3_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[27].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[27].Value = ((string)(Field_3_3_1_1));
            }
            if ((Field_3_3_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[28].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[28].Value = ((string)(Field_3_3_2));
            }
            // Nullable<bool> values are unwrapped to a boxed true or false, so false and no value
            // stay distinct. Field_3_4 = false puts false in slot 29, while a Field_3_4 without a
            // value puts DBNull.Value there. Slots 29 to 32 hold Field_3_4, Field_3_5, the date
            // Field_3_6 and Field_3_7.
            if ((Field_3_4.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[29].Value = ((bool)(Field_3_4.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[29].Value = global::System.DBNull.Value;
            }
            if ((Field_3_5.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[30].Value = ((bool)(Field_3_5.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[30].Value = global::System.DBNull.Value;
            }
            // Field_3_6 is the only date in Field_3. Its DateTime goes to slot 31 as it is, with
            // no change of kind or time zone in this method.
            if ((Field_3_6.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[31].Value = ((System.DateTime)(Field_3_6.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[31].Value = global::System.DBNull.Value;
            }
            if ((Field_3_7.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[32].Value = ((bool)(Field_3_7.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[32].Value = global::System.DBNull.Value;
            }
            // The Field_4 group fills slots 33 to 48 and mixes types within each sub-group. It
            // begins with the dates Field_4_1_1 and Field_4_1_2 at 33 and 34.
            if ((Field_4_1_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[33].Value = ((System.DateTime)(Field_4_1_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[33].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[34].Value = ((System.DateTime)(Field_4_1_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[34].Value = global::System.DBNull.Value;
            }
            // Field_4_1_3 is written here at slot 35, but there is no Original_Field_4_1_3
            // argument. The original-value section later therefore holds no flag/value pair for
            // it.
            if ((Field_4_1_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[35].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[35].Value = ((string)(Field_4_1_3));
            }
            // Field_4_2_1 and Field_4_2_2 are dates at 36 and 37. Either may be sent alone, since
            // each slot is decided by its own argument only.
            if ((Field_4_2_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[36].Value = ((System.DateTime)(Field_4_2_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[36].Value = global::System.DBNull.Value;
            }
            if ((Field_4_2_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[37].Value = ((System.DateTime)(Field_4_2_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[37].Value = global::System.DBNull.Value;
            }
            // Field_4_2_3 is a string at slot 38. Unlike Field_4_1_3, it does have an Original_
            // counterpart, bound later at 162/163. Field_4_2_4 then closes this sub-group as a
            // bool at 39.
            if ((Field_4_2_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[38].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[38].Value = ((string)(Field_4_2_3));
            }
            if ((Field_4_2_4.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[39].Value = ((bool)(Field_4_2_4.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[39].Value = global::System.DBNull.Value;
            }
            // Field_4_3 consists of two dates at 40 and 41 and two bools at 42 and 43, each tested
            // with HasValue on its own.
            if ((Field_4_3_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[40].Value = ((System.DateTime)(Field_4_3_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[40].Value = global::System.DBNull.Value;
            }
            if ((Field_4_3_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[41].Value = ((System.DateTime)(Field_4_3_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[41].Value = global::System.DBNull.Value;
            }
            if ((Field_4_3_3.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[42].Value = ((bool)(Field_4_3_3.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[42].Value = global::System.DBNull.Value;
            }
            if ((Field_4_3_4.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[43].Value = ((bool)(Field_4_3_4.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[43].Value = global::System.DBNull.Value;
            }
            // Field_4_4 has dates at 44 and 45 and the string Field_4_4_3 at 46. Field_4_5 ends
            // the Field_4 group with dates at 47 and 48.
            if ((Field_4_4_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[44].Value = ((System.DateTime)(Field_4_4_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[44].Value = global::System.DBNull.Value;
            }
            if ((Field_4_4_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[45].Value = ((System.DateTime)(Field_4_4_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[45].Value = global::System.DBNull.Value;
            }
            if ((Field_4_4_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[46].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[46].Value = ((string)(Field_4_4_3));
            }
            if ((Field_4_5_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[47].Value = ((System.DateTime)(Field_4_5_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[47].Value = global::System.DBNull.Value;
            }
            if ((Field_4_5_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[48].Value = ((System.DateTime)(Field_4_5_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[48].Value = global::System.DBNull.Value;
            }
            // Field_5_1 (bool, slot 49) and Field_5_1_1 (string, slot 50) make up Field_5. The
            // argument names then jump to Field_7, yet slot 51 follows 50 directly, which shows
            // that the slot index comes from position alone.
            if ((Field_5_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[49].Value = ((bool)(Field_5_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[49].Value = global::System.DBNull.Value;
            }
            // Field_5_1_1 at slot 50 is one of four new values with no Original_ argument; the
            // others are Field_4_1_3, Field_7_1 and Field_9_1.
            if ((Field_5_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[50].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[50].Value = ((string)(Field_5_1_1));
            }
            // Field_7_1, Field_7_2 and Field_7_3 are strings at slots 51 to 53. Only Field_7_2 and
            // Field_7_3 have Original_ arguments, so Field_7_1 gets no pair in the original-value
            // section.
            if ((Field_7_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[51].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[51].Value = ((string)(Field_7_1));
            }
            if ((Field_7_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[52].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[52].Value = ((string)(Field_7_2));
            }
            if ((Field_7_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[53].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[53].Value = ((string)(Field_7_3));
            }
            // Field_8_1 is a nullable bool at slot 54 and Field_8_2 a string at 55.
            if ((Field_8_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[54].Value = ((bool)(Field_8_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[54].Value = global::System.DBNull.Value;
            }
            if ((Field_8_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[55].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[55].Value = ((string)(Field_8_2));
            }
            // Field_9_1 is a string at slot 56 and has no Original_Field_9_1 counterpart among the
            // arguments.
            if ((Field_9_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[56].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[56].Value = ((string)(Field_9_1));
            }
            // Field_11_1 is a nullable date at slot 57 and Field_11_2 a string at 58.
            if ((Field_11_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[57].Value = ((System.DateTime)(Field_11_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[57].Value = global::System.DBNull.Value;
            }
            if ((Field_11_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[58].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[58].Value = ((string)(Field_11_2));
            }
            // The Field_12 strings use slots 59 to 62 for Field_12_2, Field_12_4, Field_12_5 and
            // Field_12_6. The gap in the names leaves no gap in the slots.
            if ((Field_12_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[59].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[59].Value = ((string)(Field_12_2));
            }
            if ((Field_12_4 == null)) {
                this.Adapter.UpdateCommand.Parameters[60].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[60].Value = ((string)(Field_12_4));
            }
            if ((Field_12_5 == null)) {
                this.Adapter.UpdateCommand.Parameters[61].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[61].Value = ((string)(Field_12_5));
            }
            if ((Field_12_6 == null)) {
                this.Adapter.UpdateCommand.Parameters[62].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[62].Value = ((string)(Field_12_6));
            }
            // Field_13_1_1 to Field_13_1_7 are seven nullable bools at slots 63 to 69. Each can be
            // sent as true, false or DBNull.Value independently of the others.
            if ((Field_13_1_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[63].Value = ((bool)(Field_13_1_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[63].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[64].Value = ((bool)(Field_13_1_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[64].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_3.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[65].Value = ((bool)(Field_13_1_3.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[65].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_4.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[66].Value = ((bool)(Field_13_1_4.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[66].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_5.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[67].Value = ((bool)(Field_13_1_5.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[67].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_6.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[68].Value = ((bool)(Field_13_1_6.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[68].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_7.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[69].Value = ((bool)(Field_13_1_7.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[69].Value = global::System.DBNull.Value;
            }
            // Field_13_1_8 is the only string in the Field_13_1 group, at slot 70.
            if ((Field_13_1_8 == null)) {
                this.Adapter.UpdateCommand.Parameters[70].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[70].Value = ((string)(Field_13_1_8));
            }
            // Field_13_2 (date, 71), Field_13_3 (string, 72) and Field_13_4 (bool, 73) follow one
            // per slot.
            if ((Field_13_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[71].Value = ((System.DateTime)(Field_13_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[71].Value = global::System.DBNull.Value;
            }
            if ((Field_13_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[72].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[72].Value = ((string)(Field_13_3));
            }
            if ((Field_13_4.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[73].Value = ((bool)(Field_13_4.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[73].Value = global::System.DBNull.Value;
            }
            // Field_13_5 spans slots 74 to 76 as two bools and the string Field_13_5_3.
            if ((Field_13_5_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[74].Value = ((bool)(Field_13_5_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[74].Value = global::System.DBNull.Value;
            }
            if ((Field_13_5_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[75].Value = ((bool)(Field_13_5_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[75].Value = global::System.DBNull.Value;
            }
            if ((Field_13_5_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[76].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[76].Value = ((string)(Field_13_5_3));
            }
            // Field_13_6 is a date at 77. Field_13_7_1 and Field_13_7_2 follow as bools at 78 and
            // 79.
            if ((Field_13_6.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[77].Value = ((System.DateTime)(Field_13_6.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[77].Value = global::System.DBNull.Value;
            }
            if ((Field_13_7_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[78].Value = ((bool)(Field_13_7_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[78].Value = global::System.DBNull.Value;
            }
            if ((Field_13_7_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[79].Value = ((bool)(Field_13_7_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[79].Value = global::System.DBNull.Value;
            }
            // Field_13_8_1 and Field_13_8_2 are dates at 80 and 81. Slots 82 to 84 then hold the
            // single bools Field_13_9, Field_13_10 and Field_13_11.
            if ((Field_13_8_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[80].Value = ((System.DateTime)(Field_13_8_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[80].Value = global::System.DBNull.Value;
            }
            if ((Field_13_8_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[81].Value = ((System.DateTime)(Field_13_8_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[81].Value = global::System.DBNull.Value;
            }
            if ((Field_13_9.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[82].Value = ((bool)(Field_13_9.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[82].Value = global::System.DBNull.Value;
            }
            if ((Field_13_10.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[83].Value = ((bool)(Field_13_10.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[83].Value = global::System.DBNull.Value;
            }
            if ((Field_13_11.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[84].Value = ((bool)(Field_13_11.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[84].Value = global::System.DBNull.Value;
            }
            // Field_13_12 is two bools at 85 and 86, and Field_13_13 is two dates at 87 and 88.
            if ((Field_13_12_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[85].Value = ((bool)(Field_13_12_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[85].Value = global::System.DBNull.Value;
            }
            if ((Field_13_12_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[86].Value = ((bool)(Field_13_12_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[86].Value = global::System.DBNull.Value;
            }
            if ((Field_13_13_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[87].Value = ((System.DateTime)(Field_13_13_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[87].Value = global::System.DBNull.Value;
            }
            if ((Field_13_13_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[88].Value = ((System.DateTime)(Field_13_13_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[88].Value = global::System.DBNull.Value;
            }
            // Field_13_14_1 and Field_13_14_2 are bools at 89 and 90.
            if ((Field_13_14_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[89].Value = ((bool)(Field_13_14_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[89].Value = global::System.DBNull.Value;
            }
            if ((Field_13_14_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[90].Value = ((bool)(Field_13_14_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[90].Value = global::System.DBNull.Value;
            }
            // Field_13_15 at slot 91 is the last new value. Slots 0 to 91 hold 92 new values in
            // all, and every slot from 92 onward belongs to the original values or the trailing
            // key.
            if ((Field_13_15 == null)) {
                this.Adapter.UpdateCommand.Parameters[91].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[91].Value = ((string)(Field_13_15));
            }
            // The original section starts with the key Original_NoNAV08072019ID at 92. It is bound
            // as a plain int with no flag, because an int cannot be null. No new value for that
            // key appears among slots 0 to 91; the separate NoNAV08072019ID argument is bound
            // last.
            this.Adapter.UpdateCommand.Parameters[92].Value = ((int)(Original_NoNAV08072019ID));
            // Slots 93 to 96 repeat the four ids from slots 0 to 3 as their prior values, again
            // without any condition.
            this.Adapter.UpdateCommand.Parameters[93].Value = ((int)(Original_User_ID));
            this.Adapter.UpdateCommand.Parameters[94].Value = ((int)(Original_Business_ID));
            this.Adapter.UpdateCommand.Parameters[95].Value = ((int)(Original_Employee_ID));
            this.Adapter.UpdateCommand.Parameters[96].Value = ((int)(Original_Patient_ID));
            // From here on, each nullable original takes two consecutive slots: first a flag,
            // boxed int 1 if the original was null and 0 if not, then the value or DBNull.Value. A
            // null Original_BarCode gives 97 = 1 and 98 = DBNull.Value; a non-null one gives 97 =
            // 0 and 98 = that string. The separate flag gives the command text a way to express a
            // null original, because an SQL equality test against NULL is never true.
            if ((Original_BarCode == null)) {
                this.Adapter.UpdateCommand.Parameters[97].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[98].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[97].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[98].Value = ((string)(Original_BarCode));
            }
            // Original_RegDate cannot be null, so slot 99 is a single slot with no flag. Every
            // later pair therefore starts at an even index: the k-th nullable original after it,
            // counting from 0, has its flag at 100 + 2k and its value at 101 + 2k.
            this.Adapter.UpdateCommand.Parameters[99].Value = ((System.DateTime)(Original_RegDate));
            // For Nullable originals, the HasValue form puts the 0 flag in the first branch and
            // the 1 in the else. This reverses the string layout but keeps the same meaning.
            // Original_Field_0 holding a date gives 100 = 0 and 101 = the date; without a value it
            // gives 100 = 1 and 101 = DBNull.Value.
            if ((Original_Field_0.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[100].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[101].Value = ((System.DateTime)(Original_Field_0.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[100].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[101].Value = global::System.DBNull.Value;
            }
            // The six Field_1 originals are k = 1 to 6 in the 100 + 2k rule, so their pairs run
            // from 102/103 to 112/113.
            if ((Original_Field_1_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[102].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[103].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[102].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[103].Value = ((string)(Original_Field_1_1_1));
            }
            if ((Original_Field_1_1_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[104].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[105].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[104].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[105].Value = ((string)(Original_Field_1_1_2));
            }
            if ((Original_Field_1_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[106].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[107].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[106].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[107].Value = ((string)(Original_Field_1_2));
            }
            if ((Original_Field_1_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[108].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[109].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[108].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[109].Value = ((string)(Original_Field_1_3));
            }
            if ((Original_Field_1_4 == null)) {
                this.Adapter.UpdateCommand.Parameters[110].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[111].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[110].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[111].Value = ((string)(Original_Field_1_4));
            }
            if ((Original_Field_1_5 == null)) {
                this.Adapter.UpdateCommand.Parameters[112].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[113].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[112].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[113].Value = ((string)(Original_Field_1_5));
            }
            // Original_Field_2_1 is k = 7, so 100 + 2·7 = 114 holds its flag and 115 its int. A
            // value of 5 gives 114 = 0 and 115 = 5.
            if ((Original_Field_2_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[114].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[115].Value = ((int)(Original_Field_2_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[114].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[115].Value = global::System.DBNull.Value;
            }
            // The Field_2 string originals take 116/117 through 122/123, in the same order as
            // slots 14 to 17 among the new values.
            if ((Original_Field_2_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[116].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[117].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[116].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[117].Value = ((string)(Original_Field_2_1_1));
            }
            if ((Original_Field_2_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[118].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[119].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[118].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[119].Value = ((string)(Original_Field_2_2));
            }
            if ((Original_Field_2_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[120].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[121].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[120].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[121].Value = ((string)(Original_Field_2_3));
            }
            if ((Original_Field_2_4 == null)) {
                this.Adapter.UpdateCommand.Parameters[122].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[123].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[122].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[123].Value = ((string)(Original_Field_2_4));
            }
            // Original_Field_3_1_1 at 124/125 is an int pair. The Field_3 originals keep the
            // new-value order and end with Original_Field_3_7 at 152/153.
            if ((Original_Field_3_1_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[124].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[125].Value = ((int)(Original_Field_3_1_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[124].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[125].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_3_1_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[126].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[127].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[126].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[127].Value = ((string)(Original_Field_3_1_1_1));
            }
            if ((Original_Field_3_1_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[128].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[129].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[128].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[129].Value = ((string)(Original_Field_3_1_2));
            }
            if ((Original_Field_3_1_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[130].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[131].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[130].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[131].Value = ((string)(Original_Field_3_1_3));
            }
            // Original_Field_3_2_1 is k = 16, so 100 + 32 = 132 holds the flag and 133 the int.
            if ((Original_Field_3_2_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[132].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[133].Value = ((int)(Original_Field_3_2_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[132].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[133].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_3_2_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[134].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[135].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[134].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[135].Value = ((string)(Original_Field_3_2_1_1));
            }
            if ((Original_Field_3_2_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[136].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[137].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[136].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[137].Value = ((string)(Original_Field_3_2_2));
            }
            if ((Original_Field_3_2_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[138].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[139].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[138].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[139].Value = ((string)(Original_Field_3_2_3));
            }
            // Original_Field_3_3_1 at 140/141 is the last int pair. Its sub-group has two string
            // pairs after it, at 142/143 and 144/145.
            if ((Original_Field_3_3_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[140].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[141].Value = ((int)(Original_Field_3_3_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[140].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[141].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_3_3_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[142].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[143].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[142].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[143].Value = ((string)(Original_Field_3_3_1_1));
            }
            if ((Original_Field_3_3_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[144].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[145].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[144].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[145].Value = ((string)(Original_Field_3_3_2));
            }
            // Nullable bool originals send the bool itself in the value slot. A false original
            // therefore gives flag 0 and value false, which differs from a missing one with flag 1
            // and DBNull.Value. For Original_Field_3_4 these go to slots 146 and 147.
            if ((Original_Field_3_4.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[146].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[147].Value = ((bool)(Original_Field_3_4.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[146].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[147].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_3_5.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[148].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[149].Value = ((bool)(Original_Field_3_5.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[148].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[149].Value = global::System.DBNull.Value;
            }
            // Original_Field_3_6 is a date pair at 150/151. A date value sets flag 0 and passes
            // the DateTime unchanged.
            if ((Original_Field_3_6.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[150].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[151].Value = ((System.DateTime)(Original_Field_3_6.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[150].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[151].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_3_7.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[152].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[153].Value = ((bool)(Original_Field_3_7.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[152].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[153].Value = global::System.DBNull.Value;
            }
            // Original_Field_4_1_1 and Original_Field_4_1_2 take 154/155 and 156/157.
            if ((Original_Field_4_1_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[154].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[155].Value = ((System.DateTime)(Original_Field_4_1_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[154].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[155].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_1_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[156].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[157].Value = ((System.DateTime)(Original_Field_4_1_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[156].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[157].Value = global::System.DBNull.Value;
            }
            // The next pair, 158/159, already belongs to Original_Field_4_2_1. With no
            // Original_Field_4_1_3 argument, nothing sits between them, so the original section is
            // not a slot-for-slot mirror of slots 0 to 91.
            if ((Original_Field_4_2_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[158].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[159].Value = ((System.DateTime)(Original_Field_4_2_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[158].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[159].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_2_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[160].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[161].Value = ((System.DateTime)(Original_Field_4_2_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[160].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[161].Value = global::System.DBNull.Value;
            }
            // Original_Field_4_2_3 at 162/163 is a string pair. Null is tested directly rather
            // than with HasValue, so the 1 flag comes first in the code.
            if ((Original_Field_4_2_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[162].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[163].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[162].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[163].Value = ((string)(Original_Field_4_2_3));
            }
            // Original_Field_4_2_4 at 164/165 is the bool of the Field_4_2 group. The Field_4_3
            // originals follow at 166/167 through 172/173.
            if ((Original_Field_4_2_4.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[164].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[165].Value = ((bool)(Original_Field_4_2_4.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[164].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[165].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_3_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[166].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[167].Value = ((System.DateTime)(Original_Field_4_3_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[166].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[167].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_3_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[168].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[169].Value = ((System.DateTime)(Original_Field_4_3_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[168].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[169].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_3_3.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[170].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[171].Value = ((bool)(Original_Field_4_3_3.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[170].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[171].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_3_4.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[172].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[173].Value = ((bool)(Original_Field_4_3_4.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[172].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[173].Value = global::System.DBNull.Value;
            }
            // The Field_4_4 originals take 174/175 through 178/179, with Original_Field_4_4_3 as a
            // string pair. The Field_4_5 originals take 180/181 and 182/183.
            if ((Original_Field_4_4_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[174].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[175].Value = ((System.DateTime)(Original_Field_4_4_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[174].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[175].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_4_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[176].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[177].Value = ((System.DateTime)(Original_Field_4_4_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[176].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[177].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_4_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[178].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[179].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[178].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[179].Value = ((string)(Original_Field_4_4_3));
            }
            if ((Original_Field_4_5_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[180].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[181].Value = ((System.DateTime)(Original_Field_4_5_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[180].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[181].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_5_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[182].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[183].Value = ((System.DateTime)(Original_Field_4_5_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[182].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[183].Value = global::System.DBNull.Value;
            }
            // Original_Field_5_1 at 184/185 is followed at 186/187 by Original_Field_7_2, since
            // neither Field_5_1_1 nor Field_7_1 has an Original_ argument.
            if ((Original_Field_5_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[184].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[185].Value = ((bool)(Original_Field_5_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[184].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[185].Value = global::System.DBNull.Value;
            }
            // Original_Field_7_2 and Original_Field_7_3 are string pairs at 186/187 and 188/189.
            if ((Original_Field_7_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[186].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[187].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[186].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[187].Value = ((string)(Original_Field_7_2));
            }
            if ((Original_Field_7_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[188].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[189].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[188].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[189].Value = ((string)(Original_Field_7_3));
            }
            // Original_Field_8_1 at 190/191 is a bool pair, and Original_Field_8_2 follows as a
            // string pair.
            if ((Original_Field_8_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[190].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[191].Value = ((bool)(Original_Field_8_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[190].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[191].Value = global::System.DBNull.Value;
            }
            // Original_Field_8_2 at 192/193 is followed directly by Original_Field_11_1 at
            // 194/195. Field_9_1 has no pair in between.
            if ((Original_Field_8_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[192].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[193].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[192].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[193].Value = ((string)(Original_Field_8_2));
            }
            if ((Original_Field_11_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[194].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[195].Value = ((System.DateTime)(Original_Field_11_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[194].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[195].Value = global::System.DBNull.Value;
            }
            // Original_Field_11_2 at 196/197 is a string pair, following the date pair of
            // Original_Field_11_1.
            if ((Original_Field_11_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[196].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[197].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[196].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[197].Value = ((string)(Original_Field_11_2));
            }
            // The four Field_12 originals are string pairs from 198/199 to 204/205.
            if ((Original_Field_12_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[198].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[199].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[198].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[199].Value = ((string)(Original_Field_12_2));
            }
            if ((Original_Field_12_4 == null)) {
                this.Adapter.UpdateCommand.Parameters[200].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[201].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[200].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[201].Value = ((string)(Original_Field_12_4));
            }
            if ((Original_Field_12_5 == null)) {
                this.Adapter.UpdateCommand.Parameters[202].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[203].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[202].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[203].Value = ((string)(Original_Field_12_5));
            }
            if ((Original_Field_12_6 == null)) {
                this.Adapter.UpdateCommand.Parameters[204].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[205].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[204].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[205].Value = ((string)(Original_Field_12_6));
            }
            // Original_Field_13_1_1 to Original_Field_13_1_7 are seven bool pairs from 206/207 to
            // 218/219, each with its flag at the even index.
            if ((Original_Field_13_1_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[206].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[207].Value = ((bool)(Original_Field_13_1_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[206].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[207].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[208].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[209].Value = ((bool)(Original_Field_13_1_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[208].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[209].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_3.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[210].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[211].Value = ((bool)(Original_Field_13_1_3.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[210].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[211].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_4.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[212].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[213].Value = ((bool)(Original_Field_13_1_4.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[212].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[213].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_5.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[214].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[215].Value = ((bool)(Original_Field_13_1_5.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[214].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[215].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_6.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[216].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[217].Value = ((bool)(Original_Field_13_1_6.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[216].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[217].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_1_7.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[218].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[219].Value = ((bool)(Original_Field_13_1_7.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[218].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[219].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_1_8 at 220/221 is the string pair that ends the Field_13_1 group.
            if ((Original_Field_13_1_8 == null)) {
                this.Adapter.UpdateCommand.Parameters[220].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[221].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[220].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[221].Value = ((string)(Original_Field_13_1_8));
            }
            // Original_Field_13_2 at 222/223 and Original_Field_13_6 at 234/235 are the single
            // dates of Field_13. Original_Field_13_3 at 224/225 is a string, and
            // Original_Field_13_4 at 226/227 is a bool.
            if ((Original_Field_13_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[222].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[223].Value = ((System.DateTime)(Original_Field_13_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[222].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[223].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[224].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[225].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[224].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[225].Value = ((string)(Original_Field_13_3));
            }
            if ((Original_Field_13_4.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[226].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[227].Value = ((bool)(Original_Field_13_4.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[226].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[227].Value = global::System.DBNull.Value;
            }
            // The Field_13_5 originals are bool pairs at 228/229 and 230/231, plus the string pair
            // Original_Field_13_5_3 at 232/233.
            if ((Original_Field_13_5_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[228].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[229].Value = ((bool)(Original_Field_13_5_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[228].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[229].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_5_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[230].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[231].Value = ((bool)(Original_Field_13_5_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[230].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[231].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_5_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[232].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[233].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[232].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[233].Value = ((string)(Original_Field_13_5_3));
            }
            if ((Original_Field_13_6.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[234].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[235].Value = ((System.DateTime)(Original_Field_13_6.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[234].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[235].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_7_1 and Original_Field_13_7_2 are bool pairs at 236/237 and
            // 238/239. The Field_13_8 date pairs follow at 240/241 and 242/243.
            if ((Original_Field_13_7_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[236].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[237].Value = ((bool)(Original_Field_13_7_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[236].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[237].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_7_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[238].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[239].Value = ((bool)(Original_Field_13_7_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[238].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[239].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_8_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[240].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[241].Value = ((System.DateTime)(Original_Field_13_8_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[240].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[241].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_8_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[242].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[243].Value = ((System.DateTime)(Original_Field_13_8_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[242].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[243].Value = global::System.DBNull.Value;
            }
            // The single bools Original_Field_13_9, Original_Field_13_10 and Original_Field_13_11
            // occupy 244/245, 246/247 and 248/249.
            if ((Original_Field_13_9.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[244].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[245].Value = ((bool)(Original_Field_13_9.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[244].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[245].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_10.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[246].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[247].Value = ((bool)(Original_Field_13_10.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[246].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[247].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_11.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[248].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[249].Value = ((bool)(Original_Field_13_11.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[248].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[249].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_12_1 and Original_Field_13_12_2 are bool pairs at 250/251 and
            // 252/253.
            if ((Original_Field_13_12_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[250].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[251].Value = ((bool)(Original_Field_13_12_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[250].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[251].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_12_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[252].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[253].Value = ((bool)(Original_Field_13_12_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[252].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[253].Value = global::System.DBNull.Value;
            }
            // The Field_13_13 date originals take 254/255 and 256/257, and the Field_13_14 bools
            // take 258/259 and 260/261.
            if ((Original_Field_13_13_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[254].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[255].Value = ((System.DateTime)(Original_Field_13_13_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[254].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[255].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_13_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[256].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[257].Value = ((System.DateTime)(Original_Field_13_13_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[256].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[257].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_14_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[258].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[259].Value = ((bool)(Original_Field_13_14_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[258].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[259].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_13_14_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[260].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[261].Value = ((bool)(Original_Field_13_14_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[260].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[261].Value = global::System.DBNull.Value;
            }
            // Original_Field_13_15 closes the pairs at 262/263. With k = 81 in the 100 + 2k rule,
            // there are 82 flag/value pairs in total between slots 100 and 263.
            if ((Original_Field_13_15 == null)) {
                this.Adapter.UpdateCommand.Parameters[262].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[263].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[262].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[263].Value = ((string)(Original_Field_13_15));
            }
            // NoNAV08072019ID takes the last slot, 264, separate from Original_NoNAV08072019ID at
            // 92. The method does not compare the two, so whatever the caller passes goes to each
            // slot unchanged.
            this.Adapter.UpdateCommand.Parameters[264].Value = ((int)(NoNAV08072019ID));
            // The state is captured before anything changes, so the finally block knows whether
            // this call opened the connection. A connection the caller opened beforehand must
            // still be open afterwards.
            global::System.Data.ConnectionState previousConnectionState = this.Adapter.UpdateCommand.Connection.State;
            // ConnectionState is a flags enum, so the Open bit is masked out instead of testing
            // for equality, and Open() is called only when that bit is clear. If Open() throws,
            // the try block is never reached and the exception goes straight to the caller.
            if (((this.Adapter.UpdateCommand.Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                this.Adapter.UpdateCommand.Connection.Open();
            }
            // returnValue is declared outside the try so that the result can be returned after the
            // finally block has run.
            int returnValue;
            try {
                // ExecuteNonQuery returns the number of rows the update affected, for example 1
                // when one row was updated and 0 when none was. That count becomes the method's
                // result.
                returnValue = this.Adapter.UpdateCommand.ExecuteNonQuery();
            }
            finally {
                // The finally block runs whether or not ExecuteNonQuery throws. Only a connection
                // that was Closed on entry is closed again, so a caller's open connection stays
                // open. A connection that started in any other state is left as Open() made it.
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    this.Adapter.UpdateCommand.Connection.Close();
                }
            }
            // Reaching this line means ExecuteNonQuery completed, because an exception from it
            // leaves the method after the finally block. returnValue is therefore always assigned
            // here.
            return returnValue;
        }
    }
}

#pragma warning restore 1591
