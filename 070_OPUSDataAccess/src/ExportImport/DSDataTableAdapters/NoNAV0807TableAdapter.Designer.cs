#pragma warning disable 1591

namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters {
    public partial class NoNAV0807TableAdapter : global::System.ComponentModel.Component {
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Update, true)]
        public virtual int Update(global::System.Nullable<int> User_ID, global::System.Nullable<int> Business_ID, global::System.Nullable<int> Employee_ID, global::System.Nullable<int> Patient_ID, global::System.Nullable<global::System.DateTime> RegDate, bool Field_0_1, bool Field_0_2, bool Field_0_3, string Field_1_1, string Field_1_2, string Field_1_3, string Field_1_4, string Field_1_5_1, string Field_1_5_2, string Field_1_6, bool Field_1_7, string Field_1_8, string Field_1_9, string Field_2_1, string Field_2_2, bool Field_2_3_1, bool Field_2_3_2, bool Field_2_4, bool Field_2_5, bool Field_2_6_1, global::System.Nullable<global::System.DateTime> Field_2_6_2, global::System.Nullable<global::System.DateTime> Field_2_7, global::System.Nullable<global::System.DateTime> Field_2_8_1, global::System.Nullable<global::System.DateTime> Field_2_8_2, bool Field_2_9, global::System.Nullable<global::System.DateTime> Field_3_1_1, global::System.Nullable<global::System.DateTime> Field_3_1_2, global::System.Nullable<global::System.DateTime> Field_4_1a_1, global::System.Nullable<global::System.DateTime> Field_4_1a_2, string Field_4_1a_3, global::System.Nullable<global::System.DateTime> Field_4_1b_1, global::System.Nullable<global::System.DateTime> Field_4_1b_2, string Field_4_1b_3, global::System.Nullable<global::System.DateTime> Field_4_2_1, global::System.Nullable<global::System.DateTime> Field_4_2_2, global::System.Nullable<global::System.DateTime> Field_4_3_1, global::System.Nullable<global::System.DateTime> Field_4_3_2, string Field_4_4_1, global::System.Nullable<global::System.DateTime> Field_4_4_2, global::System.Nullable<global::System.DateTime> Field_4_4_3, bool Field_4_5, string Field_5, bool Field_5_1, bool Field_6_1, bool Field_6_2, string Field_6_3, global::System.Nullable<global::System.DateTime> Field_7_2, bool Field_8_1_1, bool Field_8_1_2, bool Field_8_1_3, bool Field_8_1_4, bool Field_8_1_5, bool Field_8_1_6, bool Field_8_1_7, string Field_8_1_8, global::System.Nullable<global::System.DateTime> Field_8_2, string Field_8_3, bool Field_8_4, bool Field_8_5_1, bool Field_8_5_2, string Field_8_5_3, global::System.Nullable<global::System.DateTime> Field_8_6, bool Field_8_7_1, bool Field_8_7_2, global::System.Nullable<global::System.DateTime> Field_8_8_1, global::System.Nullable<global::System.DateTime> Field_8_8_2, bool Field_8_9, bool Field_8_10, bool Field_8_11, bool Field_8_12_1, bool Field_8_12_2, global::System.Nullable<global::System.DateTime> Field_8_13_1, global::System.Nullable<global::System.DateTime> Field_8_13_2, bool Field_8_14_1, bool Field_8_14_2, string Field_8_15, string Field_C_1, string Field_C_2, string Field_C_3, string Field_C_4, string Field_C_5, string Field_C_6, string Field_C_7, string Field_C_8, string Field_C_9, global::System.Nullable<global::System.DateTime> Field_C_10, string Field_C_11, string Field_C_12, int Original_NoNAV0807ID, global::System.Nullable<int> Original_User_ID, global::System.Nullable<int> Original_Business_ID, global::System.Nullable<int> Original_Employee_ID, global::System.Nullable<int> Original_Patient_ID, global::System.Nullable<global::System.DateTime> Original_RegDate, bool Original_Field_0_1, bool Original_Field_0_2, bool Original_Field_0_3, string Original_Field_1_1, string Original_Field_1_2, string Original_Field_1_3, string Original_Field_1_4, string Original_Field_1_5_1, string Original_Field_1_5_2, string Original_Field_1_6, bool Original_Field_1_7, string Original_Field_1_8, string Original_Field_1_9, string Original_Field_2_1, string Original_Field_2_2, bool Original_Field_2_3_1, bool Original_Field_2_3_2, bool Original_Field_2_4, bool Original_Field_2_5, bool Original_Field_2_6_1, global::System.Nullable<global::System.DateTime> Original_Field_2_6_2, global::System.Nullable<global::System.DateTime> Original_Field_2_7, global::System.Nullable<global::System.DateTime> Original_Field_2_8_1, global::System.Nullable<global::System.DateTime> Original_Field_2_8_2, bool Original_Field_2_9, global::System.Nullable<global::System.DateTime> Original_Field_3_1_1, global::System.Nullable<global::System.DateTime> Original_Field_3_1_2, global::System.Nullable<global::System.DateTime> Original_Field_4_1a_1, global::System.Nullable<global::System.DateTime> Original_Field_4_1a_2, string Original_Field_4_1a_3, global::System.Nullable<global::System.DateTime> Original_Field_4_1b_1, global::System.Nullable<global::System.DateTime> Original_Field_4_1b_2, string Original_Field_4_1b_3, global::System.Nullable<global::System.DateTime> Original_Field_4_2_1, global::System.Nullable<global::System.DateTime> Original_Field_4_2_2, global::System.Nullable<global::System.DateTime> Original_Field_4_3_1, global::System.Nullable<global::System.DateTime> Original_Field_4_3_2, string Original_Field_4_4_1, global::System.Nullable<global::System.DateTime> Original_Field_4_4_2, global::System.Nullable<global::System.DateTime> Original_Field_4_4_3, bool Original_Field_4_5, string Original_Field_5, bool Original_Field_5_1, bool Original_Field_6_1, bool Original_Field_6_2, string Original_Field_6_3, global::System.Nullable<global::System.DateTime> Original_Field_7_2, bool Original_Field_8_1_1, bool Original_Field_8_1_2, bool Original_Field_8_1_3, bool Original_Field_8_1_4, bool Original_Field_8_1_5, bool Original_Field_8_1_6, bool Original_Field_8_1_7, string Original_Field_8_1_8, global::System.Nullable<global::System.DateTime> Original_Field_8_2, string Original_Field_8_3, bool Original_Field_8_4, bool Original_Field_8_5_1, bool Original_Field_8_5_2, string Original_Field_8_5_3, global::System.Nullable<global::System.DateTime> Original_Field_8_6, bool Original_Field_8_7_1, bool Original_Field_8_7_2, global::System.Nullable<global::System.DateTime> Original_Field_8_8_1, global::System.Nullable<global::System.DateTime> Original_Field_8_8_2, bool Original_Field_8_9, bool Original_Field_8_10, bool Original_Field_8_11, bool Original_Field_8_12_1, bool Original_Field_8_12_2, global::System.Nullable<global::System.DateTime> Original_Field_8_13_1, global::System.Nullable<global::System.DateTime> Original_Field_8_13_2, bool Original_Field_8_14_1, bool Original_Field_8_14_2, string Original_Field_8_15, string Original_Field_C_1, string Original_Field_C_2, string Original_Field_C_3, string Original_Field_C_4, string Original_Field_C_5, string Original_Field_C_6, string Original_Field_C_7, string Original_Field_C_8, string Original_Field_C_9, global::System.Nullable<global::System.DateTime> Original_Field_C_10, string Original_Field_C_11, string Original_Field_C_12) {
            if ((User_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[0].Value = ((int)(User_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[0].Value = global::System.DBNull.Value;
            }
            if ((Business_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[1].Value = ((int)(Business_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[1].Value = global::System.DBNull.Value;
            }
            if ((Employee_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[2].Value = ((int)(Employee_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[2].Value = global::System.DBNull.Value;
            }
            if ((Patient_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[3].Value = ((int)(Patient_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[3].Value = global::System.DBNull.Value;
            }
            if ((RegDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[4].Value = ((System.DateTime)(RegDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[4].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[5].Value = ((bool)(Field_0_1));
            this.Adapter.UpdateCommand.Parameters[6].Value = ((bool)(Field_0_2));
            this.Adapter.UpdateCommand.Parameters[7].Value = ((bool)(Field_0_3));
            if ((Field_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[8].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[8].Value = ((string)(Field_1_1));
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
            if ((Field_1_5_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[12].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[12].Value = ((string)(Field_1_5_1));
            }
            if ((Field_1_5_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[13].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[13].Value = ((string)(Field_1_5_2));
            }
            if ((Field_1_6 == null)) {
                this.Adapter.UpdateCommand.Parameters[14].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[14].Value = ((string)(Field_1_6));
            }
            this.Adapter.UpdateCommand.Parameters[15].Value = ((bool)(Field_1_7));
            if ((Field_1_8 == null)) {
                this.Adapter.UpdateCommand.Parameters[16].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[16].Value = ((string)(Field_1_8));
            }
            if ((Field_1_9 == null)) {
                this.Adapter.UpdateCommand.Parameters[17].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[17].Value = ((string)(Field_1_9));
            }
            if ((Field_2_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[18].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[18].Value = ((string)(Field_2_1));
            }
            if ((Field_2_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[19].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[19].Value = ((string)(Field_2_2));
            }
            this.Adapter.UpdateCommand.Parameters[20].Value = ((bool)(Field_2_3_1));
            this.Adapter.UpdateCommand.Parameters[21].Value = ((bool)(Field_2_3_2));
            this.Adapter.UpdateCommand.Parameters[22].Value = ((bool)(Field_2_4));
            this.Adapter.UpdateCommand.Parameters[23].Value = ((bool)(Field_2_5));
            this.Adapter.UpdateCommand.Parameters[24].Value = ((bool)(Field_2_6_1));
            if ((Field_2_6_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[25].Value = ((System.DateTime)(Field_2_6_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[25].Value = global::System.DBNull.Value;
            }
            if ((Field_2_7.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[26].Value = ((System.DateTime)(Field_2_7.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[26].Value = global::System.DBNull.Value;
            }
            if ((Field_2_8_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[27].Value = ((System.DateTime)(Field_2_8_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[27].Value = global::System.DBNull.Value;
            }
            if ((Field_2_8_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[28].Value = ((System.DateTime)(Field_2_8_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[28].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[29].Value = ((bool)(Field_2_9));
            if ((Field_3_1_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[30].Value = ((System.DateTime)(Field_3_1_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[30].Value = global::System.DBNull.Value;
            }
            if ((Field_3_1_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[31].Value = ((System.DateTime)(Field_3_1_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[31].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1a_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[32].Value = ((System.DateTime)(Field_4_1a_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[32].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1a_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[33].Value = ((System.DateTime)(Field_4_1a_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[33].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1a_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[34].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[34].Value = ((string)(Field_4_1a_3));
            }
            if ((Field_4_1b_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[35].Value = ((System.DateTime)(Field_4_1b_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[35].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1b_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[36].Value = ((System.DateTime)(Field_4_1b_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[36].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1b_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[37].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[37].Value = ((string)(Field_4_1b_3));
            }
            if ((Field_4_2_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[38].Value = ((System.DateTime)(Field_4_2_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[38].Value = global::System.DBNull.Value;
            }
            if ((Field_4_2_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[39].Value = ((System.DateTime)(Field_4_2_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[39].Value = global::System.DBNull.Value;
            }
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
            if ((Field_4_4_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[42].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[42].Value = ((string)(Field_4_4_1));
            }
            if ((Field_4_4_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[43].Value = ((System.DateTime)(Field_4_4_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[43].Value = global::System.DBNull.Value;
            }
            if ((Field_4_4_3.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[44].Value = ((System.DateTime)(Field_4_4_3.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[44].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[45].Value = ((bool)(Field_4_5));
            if ((Field_5 == null)) {
                this.Adapter.UpdateCommand.Parameters[46].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[46].Value = ((string)(Field_5));
            }
            this.Adapter.UpdateCommand.Parameters[47].Value = ((bool)(Field_5_1));
            this.Adapter.UpdateCommand.Parameters[48].Value = ((bool)(Field_6_1));
            this.Adapter.UpdateCommand.Parameters[49].Value = ((bool)(Field_6_2));
            if ((Field_6_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[50].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[50].Value = ((string)(Field_6_3));
            }
            if ((Field_7_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[51].Value = ((System.DateTime)(Field_7_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[51].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[52].Value = ((bool)(Field_8_1_1));
            this.Adapter.UpdateCommand.Parameters[53].Value = ((bool)(Field_8_1_2));
            this.Adapter.UpdateCommand.Parameters[54].Value = ((bool)(Field_8_1_3));
            this.Adapter.UpdateCommand.Parameters[55].Value = ((bool)(Field_8_1_4));
            this.Adapter.UpdateCommand.Parameters[56].Value = ((bool)(Field_8_1_5));
            this.Adapter.UpdateCommand.Parameters[57].Value = ((bool)(Field_8_1_6));
            this.Adapter.UpdateCommand.Parameters[58].Value = ((bool)(Field_8_1_7));
            if ((Field_8_1_8 == null)) {
                this.Adapter.UpdateCommand.Parameters[59].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[59].Value = ((string)(Field_8_1_8));
            }
            if ((Field_8_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[60].Value = ((System.DateTime)(Field_8_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[60].Value = global::System.DBNull.Value;
            }
            if ((Field_8_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[61].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[61].Value = ((string)(Field_8_3));
            }
            this.Adapter.UpdateCommand.Parameters[62].Value = ((bool)(Field_8_4));
            this.Adapter.UpdateCommand.Parameters[63].Value = ((bool)(Field_8_5_1));
            this.Adapter.UpdateCommand.Parameters[64].Value = ((bool)(Field_8_5_2));
            if ((Field_8_5_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[65].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[65].Value = ((string)(Field_8_5_3));
            }
            if ((Field_8_6.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[66].Value = ((System.DateTime)(Field_8_6.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[66].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[67].Value = ((bool)(Field_8_7_1));
            this.Adapter.UpdateCommand.Parameters[68].Value = ((bool)(Field_8_7_2));
            if ((Field_8_8_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[69].Value = ((System.DateTime)(Field_8_8_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[69].Value = global::System.DBNull.Value;
            }
            if ((Field_8_8_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[70].Value = ((System.DateTime)(Field_8_8_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[70].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[71].Value = ((bool)(Field_8_9));
            this.Adapter.UpdateCommand.Parameters[72].Value = ((bool)(Field_8_10));
            this.Adapter.UpdateCommand.Parameters[73].Value = ((bool)(Field_8_11));
            this.Adapter.UpdateCommand.Parameters[74].Value = ((bool)(Field_8_12_1));
            this.Adapter.UpdateCommand.Parameters[75].Value = ((bool)(Field_8_12_2));
            if ((Field_8_13_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[76].Value = ((System.DateTime)(Field_8_13_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[76].Value = global::System.DBNull.Value;
            }
            if ((Field_8_13_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[77].Value = ((System.DateTime)(Field_8_13_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[77].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[78].Value = ((bool)(Field_8_14_1));
            this.Adapter.UpdateCommand.Parameters[79].Value = ((bool)(Field_8_14_2));
            if ((Field_8_15 == null)) {
                this.Adapter.UpdateCommand.Parameters[80].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[80].Value = ((string)(Field_8_15));
            }
            if ((Field_C_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[81].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[81].Value = ((string)(Field_C_1));
            }
            if ((Field_C_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[82].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[82].Value = ((string)(Field_C_2));
            }
            if ((Field_C_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[83].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[83].Value = ((string)(Field_C_3));
            }
            if ((Field_C_4 == null)) {
                this.Adapter.UpdateCommand.Parameters[84].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[84].Value = ((string)(Field_C_4));
            }
            if ((Field_C_5 == null)) {
                this.Adapter.UpdateCommand.Parameters[85].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[85].Value = ((string)(Field_C_5));
            }
            if ((Field_C_6 == null)) {
                this.Adapter.UpdateCommand.Parameters[86].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[86].Value = ((string)(Field_C_6));
            }
            if ((Field_C_7 == null)) {
                this.Adapter.UpdateCommand.Parameters[87].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[87].Value = ((string)(Field_C_7));
            }
            if ((Field_C_8 == null)) {
                this.Adapter.UpdateCommand.Parameters[88].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[88].Value = ((string)(Field_C_8));
            }
            if ((Field_C_9 == null)) {
                this.Adapter.UpdateCommand.Parameters[89].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[89].Value = ((string)(Field_C_9));
            }
            if ((Field_C_10.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[90].Value = ((System.DateTime)(Field_C_10.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[90].Value = global::System.DBNull.Value;
            }
            if ((Field_C_11 == null)) {
                this.Adapter.UpdateCommand.Parameters[91].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[91].Value = ((string)(Field_C_11));
            }
            if ((Field_C_12 == null)) {
                this.Adapter.UpdateCommand.Parameters[92].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[92].Value = ((string)(Field_C_12));
            }
            this.Adapter.UpdateCommand.Parameters[93].Value = ((int)(Original_NoNAV0807ID));
            if ((Original_User_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[94].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[95].Value = ((int)(Original_User_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[94].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[95].Value = global::System.DBNull.Value;
            }
            if ((Original_Business_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[96].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[97].Value = ((int)(Original_Business_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[96].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[97].Value = global::System.DBNull.Value;
            }
            if ((Original_Employee_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[98].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[99].Value = ((int)(Original_Employee_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[98].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[99].Value = global::System.DBNull.Value;
            }
            if ((Original_Patient_ID.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[100].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[101].Value = ((int)(Original_Patient_ID.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[100].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[101].Value = global::System.DBNull.Value;
            }
            if ((Original_RegDate.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[102].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[103].Value = ((System.DateTime)(Original_RegDate.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[102].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[103].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[104].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[105].Value = ((bool)(Original_Field_0_1));
            this.Adapter.UpdateCommand.Parameters[106].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[107].Value = ((bool)(Original_Field_0_2));
            this.Adapter.UpdateCommand.Parameters[108].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[109].Value = ((bool)(Original_Field_0_3));
            if ((Original_Field_1_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[110].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[111].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[110].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[111].Value = ((string)(Original_Field_1_1));
            }
            if ((Original_Field_1_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[112].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[113].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[112].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[113].Value = ((string)(Original_Field_1_2));
            }
            if ((Original_Field_1_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[114].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[115].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[114].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[115].Value = ((string)(Original_Field_1_3));
            }
            if ((Original_Field_1_4 == null)) {
                this.Adapter.UpdateCommand.Parameters[116].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[117].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[116].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[117].Value = ((string)(Original_Field_1_4));
            }
            if ((Original_Field_1_5_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[118].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[119].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[118].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[119].Value = ((string)(Original_Field_1_5_1));
            }
            if ((Original_Field_1_5_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[120].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[121].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[120].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[121].Value = ((string)(Original_Field_1_5_2));
            }
            if ((Original_Field_1_6 == null)) {
                this.Adapter.UpdateCommand.Parameters[122].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[123].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[122].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[123].Value = ((string)(Original_Field_1_6));
            }
            this.Adapter.UpdateCommand.Parameters[124].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[125].Value = ((bool)(Original_Field_1_7));
            if ((Original_Field_1_8 == null)) {
                this.Adapter.UpdateCommand.Parameters[126].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[127].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[126].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[127].Value = ((string)(Original_Field_1_8));
            }
            if ((Original_Field_1_9 == null)) {
                this.Adapter.UpdateCommand.Parameters[128].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[129].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[128].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[129].Value = ((string)(Original_Field_1_9));
            }
            if ((Original_Field_2_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[130].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[131].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[130].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[131].Value = ((string)(Original_Field_2_1));
            }
            if ((Original_Field_2_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[132].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[133].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[132].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[133].Value = ((string)(Original_Field_2_2));
            }
            this.Adapter.UpdateCommand.Parameters[134].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[135].Value = ((bool)(Original_Field_2_3_1));
            this.Adapter.UpdateCommand.Parameters[136].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[137].Value = ((bool)(Original_Field_2_3_2));
            this.Adapter.UpdateCommand.Parameters[138].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[139].Value = ((bool)(Original_Field_2_4));
            this.Adapter.UpdateCommand.Parameters[140].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[141].Value = ((bool)(Original_Field_2_5));
            this.Adapter.UpdateCommand.Parameters[142].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[143].Value = ((bool)(Original_Field_2_6_1));
            if ((Original_Field_2_6_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[144].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[145].Value = ((System.DateTime)(Original_Field_2_6_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[144].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[145].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_2_7.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[146].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[147].Value = ((System.DateTime)(Original_Field_2_7.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[146].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[147].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_2_8_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[148].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[149].Value = ((System.DateTime)(Original_Field_2_8_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[148].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[149].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_2_8_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[150].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[151].Value = ((System.DateTime)(Original_Field_2_8_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[150].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[151].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[152].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[153].Value = ((bool)(Original_Field_2_9));
            if ((Original_Field_3_1_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[154].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[155].Value = ((System.DateTime)(Original_Field_3_1_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[154].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[155].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_3_1_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[156].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[157].Value = ((System.DateTime)(Original_Field_3_1_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[156].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[157].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_1a_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[158].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[159].Value = ((System.DateTime)(Original_Field_4_1a_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[158].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[159].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_1a_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[160].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[161].Value = ((System.DateTime)(Original_Field_4_1a_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[160].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[161].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_1a_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[162].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[163].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[162].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[163].Value = ((string)(Original_Field_4_1a_3));
            }
            if ((Original_Field_4_1b_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[164].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[165].Value = ((System.DateTime)(Original_Field_4_1b_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[164].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[165].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_1b_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[166].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[167].Value = ((System.DateTime)(Original_Field_4_1b_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[166].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[167].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_1b_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[168].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[169].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[168].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[169].Value = ((string)(Original_Field_4_1b_3));
            }
            if ((Original_Field_4_2_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[170].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[171].Value = ((System.DateTime)(Original_Field_4_2_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[170].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[171].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_2_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[172].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[173].Value = ((System.DateTime)(Original_Field_4_2_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[172].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[173].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_3_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[174].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[175].Value = ((System.DateTime)(Original_Field_4_3_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[174].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[175].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_3_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[176].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[177].Value = ((System.DateTime)(Original_Field_4_3_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[176].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[177].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_4_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[178].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[179].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[178].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[179].Value = ((string)(Original_Field_4_4_1));
            }
            if ((Original_Field_4_4_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[180].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[181].Value = ((System.DateTime)(Original_Field_4_4_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[180].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[181].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_4_4_3.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[182].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[183].Value = ((System.DateTime)(Original_Field_4_4_3.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[182].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[183].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[184].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[185].Value = ((bool)(Original_Field_4_5));
            if ((Original_Field_5 == null)) {
                this.Adapter.UpdateCommand.Parameters[186].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[187].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[186].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[187].Value = ((string)(Original_Field_5));
            }
            this.Adapter.UpdateCommand.Parameters[188].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[189].Value = ((bool)(Original_Field_5_1));
            this.Adapter.UpdateCommand.Parameters[190].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[191].Value = ((bool)(Original_Field_6_1));
            this.Adapter.UpdateCommand.Parameters[192].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[193].Value = ((bool)(Original_Field_6_2));
            if ((Original_Field_6_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[194].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[195].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[194].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[195].Value = ((string)(Original_Field_6_3));
            }
            if ((Original_Field_7_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[196].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[197].Value = ((System.DateTime)(Original_Field_7_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[196].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[197].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[198].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[199].Value = ((bool)(Original_Field_8_1_1));
            this.Adapter.UpdateCommand.Parameters[200].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[201].Value = ((bool)(Original_Field_8_1_2));
            this.Adapter.UpdateCommand.Parameters[202].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[203].Value = ((bool)(Original_Field_8_1_3));
            this.Adapter.UpdateCommand.Parameters[204].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[205].Value = ((bool)(Original_Field_8_1_4));
            this.Adapter.UpdateCommand.Parameters[206].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[207].Value = ((bool)(Original_Field_8_1_5));
            this.Adapter.UpdateCommand.Parameters[208].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[209].Value = ((bool)(Original_Field_8_1_6));
            this.Adapter.UpdateCommand.Parameters[210].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[211].Value = ((bool)(Original_Field_8_1_7));
            if ((Original_Field_8_1_8 == null)) {
                this.Adapter.UpdateCommand.Parameters[212].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[213].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[212].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[213].Value = ((string)(Original_Field_8_1_8));
            }
            if ((Original_Field_8_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[214].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[215].Value = ((System.DateTime)(Original_Field_8_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[214].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[215].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_8_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[216].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[217].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[216].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[217].Value = ((string)(Original_Field_8_3));
            }
            this.Adapter.UpdateCommand.Parameters[218].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[219].Value = ((bool)(Original_Field_8_4));
            this.Adapter.UpdateCommand.Parameters[220].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[221].Value = ((bool)(Original_Field_8_5_1));
            this.Adapter.UpdateCommand.Parameters[222].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[223].Value = ((bool)(Original_Field_8_5_2));
            if ((Original_Field_8_5_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[224].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[225].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[224].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[225].Value = ((string)(Original_Field_8_5_3));
            }
            if ((Original_Field_8_6.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[226].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[227].Value = ((System.DateTime)(Original_Field_8_6.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[226].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[227].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[228].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[229].Value = ((bool)(Original_Field_8_7_1));
            this.Adapter.UpdateCommand.Parameters[230].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[231].Value = ((bool)(Original_Field_8_7_2));
            if ((Original_Field_8_8_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[232].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[233].Value = ((System.DateTime)(Original_Field_8_8_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[232].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[233].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_8_8_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[234].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[235].Value = ((System.DateTime)(Original_Field_8_8_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[234].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[235].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[236].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[237].Value = ((bool)(Original_Field_8_9));
            this.Adapter.UpdateCommand.Parameters[238].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[239].Value = ((bool)(Original_Field_8_10));
            this.Adapter.UpdateCommand.Parameters[240].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[241].Value = ((bool)(Original_Field_8_11));
            this.Adapter.UpdateCommand.Parameters[242].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[243].Value = ((bool)(Original_Field_8_12_1));
            this.Adapter.UpdateCommand.Parameters[244].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[245].Value = ((bool)(Original_Field_8_12_2));
            if ((Original_Field_8_13_1.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[246].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[247].Value = ((System.DateTime)(Original_Field_8_13_1.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[246].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[247].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_8_13_2.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[248].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[249].Value = ((System.DateTime)(Original_Field_8_13_2.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[248].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[249].Value = global::System.DBNull.Value;
            }
            this.Adapter.UpdateCommand.Parameters[250].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[251].Value = ((bool)(Original_Field_8_14_1));
            this.Adapter.UpdateCommand.Parameters[252].Value = ((object)(0));
            this.Adapter.UpdateCommand.Parameters[253].Value = ((bool)(Original_Field_8_14_2));
            if ((Original_Field_8_15 == null)) {
                this.Adapter.UpdateCommand.Parameters[254].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[255].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[254].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[255].Value = ((string)(Original_Field_8_15));
            }
            if ((Original_Field_C_1 == null)) {
                this.Adapter.UpdateCommand.Parameters[256].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[257].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[256].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[257].Value = ((string)(Original_Field_C_1));
            }
            if ((Original_Field_C_2 == null)) {
                this.Adapter.UpdateCommand.Parameters[258].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[259].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[258].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[259].Value = ((string)(Original_Field_C_2));
            }
            if ((Original_Field_C_3 == null)) {
                this.Adapter.UpdateCommand.Parameters[260].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[261].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[260].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[261].Value = ((string)(Original_Field_C_3));
            }
            if ((Original_Field_C_4 == null)) {
                this.Adapter.UpdateCommand.Parameters[262].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[263].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[262].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[263].Value = ((string)(Original_Field_C_4));
            }
            if ((Original_Field_C_5 == null)) {
                this.Adapter.UpdateCommand.Parameters[264].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[265].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[264].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[265].Value = ((string)(Original_Field_C_5));
            }
            if ((Original_Field_C_6 == null)) {
                this.Adapter.UpdateCommand.Parameters[266].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[267].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[266].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[267].Value = ((string)(Original_Field_C_6));
            }
            if ((Original_Field_C_7 == null)) {
                this.Adapter.UpdateCommand.Parameters[268].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[269].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[268].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[269].Value = ((string)(Original_Field_C_7));
            }
            if ((Original_Field_C_8 == null)) {
                this.Adapter.UpdateCommand.Parameters[270].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[271].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[270].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[271].Value = ((string)(Original_Field_C_8));
            }
            if ((Original_Field_C_9 == null)) {
                this.Adapter.UpdateCommand.Parameters[272].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[273].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[272].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[273].Value = ((string)(Original_Field_C_9));
            }
            if ((Original_Field_C_10.HasValue == true)) {
                this.Adapter.UpdateCommand.Parameters[274].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[275].Value = ((System.DateTime)(Original_Field_C_10.Value));
            }
            else {
                this.Adapter.UpdateCommand.Parameters[274].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[275].Value = global::System.DBNull.Value;
            }
            if ((Original_Field_C_11 == null)) {
                this.Adapter.UpdateCommand.Parameters[276].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[277].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[276].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[277].Value = ((string)(Original_Field_C_11));
            }
            if ((Original_Field_C_12 == null)) {
                this.Adapter.UpdateCommand.Parameters[278].Value = ((object)(1));
                this.Adapter.UpdateCommand.Parameters[279].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.UpdateCommand.Parameters[278].Value = ((object)(0));
                this.Adapter.UpdateCommand.Parameters[279].Value = ((string)(Original_Field_C_12));
            }
            global::System.Data.ConnectionState previousConnectionState = this.Adapter.UpdateCommand.Connection.State;
            if (((this.Adapter.UpdateCommand.Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                this.Adapter.UpdateCommand.Connection.Open();
            }
            int returnValue;
            try {
                returnValue = this.Adapter.UpdateCommand.ExecuteNonQuery();
            }
            finally {
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    this.Adapter.UpdateCommand.Connection.Close();
                }
            }
            return returnValue;
        }
    }
}

#pragma warning restore 1591
