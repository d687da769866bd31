namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters {
    public partial class NoNAV08072019TableAdapter : global::System.ComponentModel.Component {
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Insert, true)]
        public virtual int Insert(int User_ID, int Business_ID, int Employee_ID, int Patient_ID, string BarCode, System.DateTime RegDate, System.Nullable<System.DateTime> Field_0, string Field_1_1_1, string Field_1_1_2, string Field_1_2, string Field_1_3, string Field_1_4, string Field_1_5, System.Nullable<int> Field_2_1, string Field_2_1_1, string Field_2_2, string Field_2_3, string Field_2_4, System.Nullable<int> Field_3_1_1, string Field_3_1_1_1, string Field_3_1_2, string Field_3_1_3, System.Nullable<int> Field_3_2_1, string Field_3_2_1_1, string Field_3_2_2, string Field_3_2_3, System.Nullable<int> Field_3_3_1, string Field_3_3_1_1, string Field_3_3_2, System.Nullable<bool> Field_3_4, System.Nullable<bool> Field_3_5, System.Nullable<System.DateTime> Field_3_6, System.Nullable<bool> Field_3_7, System.Nullable<System.DateTime> Field_4_1_1, System.Nullable<System.DateTime> Field_4_1_2, string Field_4_1_3, System.Nullable<System.DateTime> Field_4_2_1, System.Nullable<System.DateTime> Field_4_2_2, string Field_4_2_3, System.Nullable<bool> Field_4_2_4, System.Nullable<System.DateTime> Field_4_3_1, System.Nullable<System.DateTime> Field_4_3_2, System.Nullable<bool> Field_4_3_3, System.Nullable<bool> Field_4_3_4, System.Nullable<System.DateTime> Field_4_4_1, System.Nullable<System.DateTime> Field_4_4_2, string Field_4_4_3, System.Nullable<System.DateTime> Field_4_5_1, System.Nullable<System.DateTime> Field_4_5_2, System.Nullable<bool> Field_5_1, string Field_5_1_1, string Field_7_1, string Field_7_2, string Field_7_3, System.Nullable<bool> Field_8_1, string Field_8_2, string Field_9_1, System.Nullable<System.DateTime> Field_11_1, string Field_11_2, string Field_12_2, string Field_12_4, string Field_12_5, string Field_12_6, System.Nullable<bool> Field_13_1_1, System.Nullable<bool> Field_13_1_2, System.Nullable<bool> Field_13_1_3, System.Nullable<bool> Field_13_1_4, System.Nullable<bool> Field_13_1_5, System.Nullable<bool> Field_13_1_6, System.Nullable<bool> Field_13_1_7, string Field_13_1_8, System.Nullable<System.DateTime> Field_13_2, string Field_13_3, System.Nullable<bool> Field_13_4, System.Nullable<bool> Field_13_5_1, System.Nullable<bool> Field_13_5_2, string Field_13_5_3, System.Nullable<System.DateTime> Field_13_6, System.Nullable<bool> Field_13_7_1, System.Nullable<bool> Field_13_7_2, System.Nullable<System.DateTime> Field_13_8_1, System.Nullable<System.DateTime> Field_13_8_2, System.Nullable<bool> Field_13_9, System.Nullable<bool> Field_13_10, System.Nullable<bool> Field_13_11, System.Nullable<bool> Field_13_12_1, System.Nullable<bool> Field_13_12_2, System.Nullable<System.DateTime> Field_13_13_1, System.Nullable<System.DateTime> Field_13_13_2, System.Nullable<bool> Field_13_14_1, System.Nullable<bool> Field_13_14_2, string Field_13_15) {
            this.Adapter.InsertCommand.Parameters[0].Value = ((int)(User_ID));
            this.Adapter.InsertCommand.Parameters[1].Value = ((int)(Business_ID));
            this.Adapter.InsertCommand.Parameters[2].Value = ((int)(Employee_ID));
            this.Adapter.InsertCommand.Parameters[3].Value = ((int)(Patient_ID));
            if ((BarCode == null)) {
                this.Adapter.InsertCommand.Parameters[4].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[4].Value = ((string)(BarCode));
            }
            this.Adapter.InsertCommand.Parameters[5].Value = ((System.DateTime)(RegDate));
            if ((Field_0.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[6].Value = ((System.DateTime)(Field_0.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[6].Value = global::System.DBNull.Value;
            }
            if ((Field_1_1_1 == null)) {
                this.Adapter.InsertCommand.Parameters[7].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[7].Value = ((string)(Field_1_1_1));
            }
            if ((Field_1_1_2 == null)) {
                this.Adapter.InsertCommand.Parameters[8].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[8].Value = ((string)(Field_1_1_2));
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
            if ((Field_1_5 == null)) {
                this.Adapter.InsertCommand.Parameters[12].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[12].Value = ((string)(Field_1_5));
            }
            if ((Field_2_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[13].Value = ((int)(Field_2_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[13].Value = global::System.DBNull.Value;
            }
            if ((Field_2_1_1 == null)) {
                this.Adapter.InsertCommand.Parameters[14].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[14].Value = ((string)(Field_2_1_1));
            }
            if ((Field_2_2 == null)) {
                this.Adapter.InsertCommand.Parameters[15].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[15].Value = ((string)(Field_2_2));
            }
            if ((Field_2_3 == null)) {
                this.Adapter.InsertCommand.Parameters[16].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[16].Value = ((string)(Field_2_3));
            }
            if ((Field_2_4 == null)) {
                this.Adapter.InsertCommand.Parameters[17].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[17].Value = ((string)(Field_2_4));
            }
            if ((Field_3_1_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[18].Value = ((int)(Field_3_1_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[18].Value = global::System.DBNull.Value;
            }
            if ((Field_3_1_1_1 == null)) {
                this.Adapter.InsertCommand.Parameters[19].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[19].Value = ((string)(Field_3_1_1_1));
            }
            if ((Field_3_1_2 == null)) {
                this.Adapter.InsertCommand.Parameters[20].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[20].Value = ((string)(Field_3_1_2));
            }
            if ((Field_3_1_3 == null)) {
                this.Adapter.InsertCommand.Parameters[21].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[21].Value = ((string)(Field_3_1_3));
            }
            if ((Field_3_2_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[22].Value = ((int)(Field_3_2_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[22].Value = global::System.DBNull.Value;
            }
            if ((Field_3_2_1_1 == null)) {
                this.Adapter.InsertCommand.Parameters[23].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[23].Value = ((string)(Field_3_2_1_1));
            }
            if ((Field_3_2_2 == null)) {
                this.Adapter.InsertCommand.Parameters[24].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[24].Value = ((string)(Field_3_2_2));
            }
            if ((Field_3_2_3 == null)) {
                this.Adapter.InsertCommand.Parameters[25].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[25].Value = ((string)(Field_3_2_3));
            }
            if ((Field_3_3_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[26].Value = ((int)(Field_3_3_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[26].Value = global::System.DBNull.Value;
            }
            if ((Field_3_3_1_1 == null)) {
                this.Adapter.InsertCommand.Parameters[27].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[27].Value = ((string)(Field_3_3_1_1));
            }
            if ((Field_3_3_2 == null)) {
                this.Adapter.InsertCommand.Parameters[28].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[28].Value = ((string)(Field_3_3_2));
            }
            if ((Field_3_4.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[29].Value = ((bool)(Field_3_4.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[29].Value = global::System.DBNull.Value;
            }
            if ((Field_3_5.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[30].Value = ((bool)(Field_3_5.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[30].Value = global::System.DBNull.Value;
            }
            if ((Field_3_6.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[31].Value = ((System.DateTime)(Field_3_6.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[31].Value = global::System.DBNull.Value;
            }
            if ((Field_3_7.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[32].Value = ((bool)(Field_3_7.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[32].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[33].Value = ((System.DateTime)(Field_4_1_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[33].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[34].Value = ((System.DateTime)(Field_4_1_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[34].Value = global::System.DBNull.Value;
            }
            if ((Field_4_1_3 == null)) {
                this.Adapter.InsertCommand.Parameters[35].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[35].Value = ((string)(Field_4_1_3));
            }
            if ((Field_4_2_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[36].Value = ((System.DateTime)(Field_4_2_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[36].Value = global::System.DBNull.Value;
            }
            if ((Field_4_2_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[37].Value = ((System.DateTime)(Field_4_2_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[37].Value = global::System.DBNull.Value;
            }
            if ((Field_4_2_3 == null)) {
                this.Adapter.InsertCommand.Parameters[38].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[38].Value = ((string)(Field_4_2_3));
            }
            if ((Field_4_2_4.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[39].Value = ((bool)(Field_4_2_4.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[39].Value = global::System.DBNull.Value;
            }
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
            if ((Field_4_3_3.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[42].Value = ((bool)(Field_4_3_3.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[42].Value = global::System.DBNull.Value;
            }
            if ((Field_4_3_4.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[43].Value = ((bool)(Field_4_3_4.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[43].Value = global::System.DBNull.Value;
            }
            if ((Field_4_4_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[44].Value = ((System.DateTime)(Field_4_4_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[44].Value = global::System.DBNull.Value;
            }
            if ((Field_4_4_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[45].Value = ((System.DateTime)(Field_4_4_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[45].Value = global::System.DBNull.Value;
            }
            if ((Field_4_4_3 == null)) {
                this.Adapter.InsertCommand.Parameters[46].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[46].Value = ((string)(Field_4_4_3));
            }
            if ((Field_4_5_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[47].Value = ((System.DateTime)(Field_4_5_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[47].Value = global::System.DBNull.Value;
            }
            if ((Field_4_5_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[48].Value = ((System.DateTime)(Field_4_5_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[48].Value = global::System.DBNull.Value;
            }
            if ((Field_5_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[49].Value = ((bool)(Field_5_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[49].Value = global::System.DBNull.Value;
            }
            if ((Field_5_1_1 == null)) {
                this.Adapter.InsertCommand.Parameters[50].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[50].Value = ((string)(Field_5_1_1));
            }
            if ((Field_7_1 == null)) {
                this.Adapter.InsertCommand.Parameters[51].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[51].Value = ((string)(Field_7_1));
            }
            if ((Field_7_2 == null)) {
                this.Adapter.InsertCommand.Parameters[52].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[52].Value = ((string)(Field_7_2));
            }
            if ((Field_7_3 == null)) {
                this.Adapter.InsertCommand.Parameters[53].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[53].Value = ((string)(Field_7_3));
            }
            if ((Field_8_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[54].Value = ((bool)(Field_8_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[54].Value = global::System.DBNull.Value;
            }
            if ((Field_8_2 == null)) {
                this.Adapter.InsertCommand.Parameters[55].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[55].Value = ((string)(Field_8_2));
            }
            if ((Field_9_1 == null)) {
                this.Adapter.InsertCommand.Parameters[56].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[56].Value = ((string)(Field_9_1));
            }
            if ((Field_11_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[57].Value = ((System.DateTime)(Field_11_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[57].Value = global::System.DBNull.Value;
            }
            if ((Field_11_2 == null)) {
                this.Adapter.InsertCommand.Parameters[58].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[58].Value = ((string)(Field_11_2));
            }
            if ((Field_12_2 == null)) {
                this.Adapter.InsertCommand.Parameters[59].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[59].Value = ((string)(Field_12_2));
            }
            if ((Field_12_4 == null)) {
                this.Adapter.InsertCommand.Parameters[60].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[60].Value = ((string)(Field_12_4));
            }
            if ((Field_12_5 == null)) {
                this.Adapter.InsertCommand.Parameters[61].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[61].Value = ((string)(Field_12_5));
            }
            if ((Field_12_6 == null)) {
                this.Adapter.InsertCommand.Parameters[62].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[62].Value = ((string)(Field_12_6));
            }
            if ((Field_13_1_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[63].Value = ((bool)(Field_13_1_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[63].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[64].Value = ((bool)(Field_13_1_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[64].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_3.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[65].Value = ((bool)(Field_13_1_3.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[65].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_4.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[66].Value = ((bool)(Field_13_1_4.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[66].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_5.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[67].Value = ((bool)(Field_13_1_5.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[67].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_6.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[68].Value = ((bool)(Field_13_1_6.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[68].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_7.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[69].Value = ((bool)(Field_13_1_7.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[69].Value = global::System.DBNull.Value;
            }
            if ((Field_13_1_8 == null)) {
                this.Adapter.InsertCommand.Parameters[70].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[70].Value = ((string)(Field_13_1_8));
            }
            if ((Field_13_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[71].Value = ((System.DateTime)(Field_13_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[71].Value = global::System.DBNull.Value;
            }
            if ((Field_13_3 == null)) {
                this.Adapter.InsertCommand.Parameters[72].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[72].Value = ((string)(Field_13_3));
            }
            if ((Field_13_4.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[73].Value = ((bool)(Field_13_4.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[73].Value = global::System.DBNull.Value;
            }
            if ((Field_13_5_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[74].Value = ((bool)(Field_13_5_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[74].Value = global::System.DBNull.Value;
            }
            if ((Field_13_5_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[75].Value = ((bool)(Field_13_5_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[75].Value = global::System.DBNull.Value;
            }
            if ((Field_13_5_3 == null)) {
                this.Adapter.InsertCommand.Parameters[76].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[76].Value = ((string)(Field_13_5_3));
            }
            if ((Field_13_6.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[77].Value = ((System.DateTime)(Field_13_6.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[77].Value = global::System.DBNull.Value;
            }
            if ((Field_13_7_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[78].Value = ((bool)(Field_13_7_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[78].Value = global::System.DBNull.Value;
            }
            if ((Field_13_7_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[79].Value = ((bool)(Field_13_7_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[79].Value = global::System.DBNull.Value;
            }
            if ((Field_13_8_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[80].Value = ((System.DateTime)(Field_13_8_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[80].Value = global::System.DBNull.Value;
            }
            if ((Field_13_8_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[81].Value = ((System.DateTime)(Field_13_8_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[81].Value = global::System.DBNull.Value;
            }
            if ((Field_13_9.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[82].Value = ((bool)(Field_13_9.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[82].Value = global::System.DBNull.Value;
            }
            if ((Field_13_10.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[83].Value = ((bool)(Field_13_10.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[83].Value = global::System.DBNull.Value;
            }
            if ((Field_13_11.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[84].Value = ((bool)(Field_13_11.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[84].Value = global::System.DBNull.Value;
            }
            if ((Field_13_12_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[85].Value = ((bool)(Field_13_12_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[85].Value = global::System.DBNull.Value;
            }
            if ((Field_13_12_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[86].Value = ((bool)(Field_13_12_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[86].Value = global::System.DBNull.Value;
            }
            if ((Field_13_13_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[87].Value = ((System.DateTime)(Field_13_13_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[87].Value = global::System.DBNull.Value;
            }
            if ((Field_13_13_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[88].Value = ((System.DateTime)(Field_13_13_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[88].Value = global::System.DBNull.Value;
            }
            if ((Field_13_14_1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[89].Value = ((bool)(Field_13_14_1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[89].Value = global::System.DBNull.Value;
            }
            if ((Field_13_14_2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[90].Value = ((bool)(Field_13_14_2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[90].Value = global::System.DBNull.Value;
            }
            if ((Field_13_15 == null)) {
                this.Adapter.InsertCommand.Parameters[91].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[91].Value = ((string)(Field_13_15));
            }
            global::System.Data.ConnectionState previousConnectionState = this.Adapter.InsertCommand.Connection.State;
            if (((this.Adapter.InsertCommand.Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                this.Adapter.InsertCommand.Connection.Open();
            }
            try {
                int returnValue = this.Adapter.InsertCommand.ExecuteNonQuery();
                return returnValue;
            }
            finally {
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    this.Adapter.InsertCommand.Connection.Close();
                }
            }
        }
    }
}
