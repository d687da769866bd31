#pragma warning disable 1591

namespace OPUS.DataAccess.ExportImport.DSDataTableAdapters {
    
    
    public partial class kjoKliniskTableAdapter : global::System.ComponentModel.Component {
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")]
        [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")]
        [global::System.ComponentModel.DataObjectMethodAttribute(global::System.ComponentModel.DataObjectMethodType.Insert, true)]
        public virtual int Insert(global::System.Nullable<int> RID, global::System.Nullable<int> PID, global::System.Nullable<int> BID, global::System.Nullable<global::System.DateTime> Dato, global::System.Nullable<short> Hoverbitt1, string Hoverbitt2, global::System.Nullable<short> Voverbitt1, string Voverbitt2, global::System.Nullable<short> Voverbitt3, global::System.Nullable<short> KryssSaks, global::System.Nullable<short> Midtlinje1, global::System.Nullable<short> Midtlinje2, global::System.Nullable<short> Midtlinje3, global::System.Nullable<short> Midtlinje4, bool Tvang0, bool Tvang1, global::System.Nullable<short> Tvang2, string Tvang3, global::System.Nullable<short> Poverkjeve1, string Poverkjeve2, global::System.Nullable<short> Punderkjeve1, string Punderkjeve2, string LeppeSmil, global::System.Nullable<short> LeppeSmil2, global::System.Nullable<short> LeppeLukking, global::System.Nullable<short> PusteVane, string Profil, string PerioForhold, global::System.Nullable<short> Koop, global::System.Nullable<short> Hyg, global::System.Nullable<short> Karies, string TidlTraume, string PasientVane, global::System.Nullable<short> PasientVane2, string Psyke, string KjeveProb, string TidlOrt, string AndreFam, string SubBeh, string Annet, global::System.Nullable<short> Ovf0, global::System.Nullable<short> Ovf1, global::System.Nullable<short> Ovf2, global::System.Nullable<short> Ovf3, global::System.Nullable<short> Ovf4, global::System.Nullable<short> Ovf5, global::System.Nullable<short> Ovf6, global::System.Nullable<short> Ovf7, global::System.Nullable<short> Ovf8, global::System.Nullable<short> Ovf9, global::System.Nullable<short> Ovf10, global::System.Nullable<short> Ovf11, global::System.Nullable<short> Ovf12, global::System.Nullable<short> Ovf13, global::System.Nullable<short> Ovf14, global::System.Nullable<short> Ovf15, global::System.Nullable<short> Ovf16, global::System.Nullable<short> Profil0, global::System.Nullable<short> PerioForhold0, string AngleCL1, string AngleCL2, global::System.Nullable<int> TannRel0, global::System.Nullable<int> TannRel1, global::System.Nullable<int> TannRel2, global::System.Nullable<int> TannRel3, string KryssSaksText, global::System.Nullable<short> Poverkjeve3, global::System.Nullable<short> Poverkjeve4, global::System.Nullable<short> Punderkjeve3, global::System.Nullable<short> Punderkjeve4, global::System.Nullable<short> PasientVane3, global::System.Nullable<short> PasientVane4, global::System.Nullable<short> PasientVane5, global::System.Nullable<short> PasientVane6, global::System.Nullable<short> PasientVane7) {
            if ((RID.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[0].Value = ((int)(RID.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[0].Value = global::System.DBNull.Value;
            }
            if ((PID.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[1].Value = ((int)(PID.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[1].Value = global::System.DBNull.Value;
            }
            if ((BID.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[2].Value = ((int)(BID.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[2].Value = global::System.DBNull.Value;
            }
            if ((Dato.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[3].Value = ((System.DateTime)(Dato.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[3].Value = global::System.DBNull.Value;
            }
            if ((Hoverbitt1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[4].Value = ((short)(Hoverbitt1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[4].Value = global::System.DBNull.Value;
            }
            if ((Hoverbitt2 == null)) {
                this.Adapter.InsertCommand.Parameters[5].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[5].Value = ((string)(Hoverbitt2));
            }
            if ((Voverbitt1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[6].Value = ((short)(Voverbitt1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[6].Value = global::System.DBNull.Value;
            }
            if ((Voverbitt2 == null)) {
                this.Adapter.InsertCommand.Parameters[7].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[7].Value = ((string)(Voverbitt2));
            }
            if ((Voverbitt3.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[8].Value = ((short)(Voverbitt3.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[8].Value = global::System.DBNull.Value;
            }
            if ((KryssSaks.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[9].Value = ((short)(KryssSaks.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[9].Value = global::System.DBNull.Value;
            }
            if ((Midtlinje1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[10].Value = ((short)(Midtlinje1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[10].Value = global::System.DBNull.Value;
            }
            if ((Midtlinje2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[11].Value = ((short)(Midtlinje2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[11].Value = global::System.DBNull.Value;
            }
            if ((Midtlinje3.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[12].Value = ((short)(Midtlinje3.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[12].Value = global::System.DBNull.Value;
            }
            if ((Midtlinje4.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[13].Value = ((short)(Midtlinje4.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[13].Value = global::System.DBNull.Value;
            }
            this.Adapter.InsertCommand.Parameters[14].Value = ((bool)(Tvang0));
            this.Adapter.InsertCommand.Parameters[15].Value = ((bool)(Tvang1));
            if ((Tvang2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[16].Value = ((short)(Tvang2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[16].Value = global::System.DBNull.Value;
            }
            if ((Tvang3 == null)) {
                this.Adapter.InsertCommand.Parameters[17].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[17].Value = ((string)(Tvang3));
            }
            if ((Poverkjeve1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[18].Value = ((short)(Poverkjeve1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[18].Value = global::System.DBNull.Value;
            }
            if ((Poverkjeve2 == null)) {
                this.Adapter.InsertCommand.Parameters[19].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[19].Value = ((string)(Poverkjeve2));
            }
            if ((Punderkjeve1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[20].Value = ((short)(Punderkjeve1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[20].Value = global::System.DBNull.Value;
            }
            if ((Punderkjeve2 == null)) {
                this.Adapter.InsertCommand.Parameters[21].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[21].Value = ((string)(Punderkjeve2));
            }
            if ((LeppeSmil == null)) {
                this.Adapter.InsertCommand.Parameters[22].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[22].Value = ((string)(LeppeSmil));
            }
            if ((LeppeSmil2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[23].Value = ((short)(LeppeSmil2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[23].Value = global::System.DBNull.Value;
            }
            if ((LeppeLukking.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[24].Value = ((short)(LeppeLukking.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[24].Value = global::System.DBNull.Value;
            }
            if ((PusteVane.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[25].Value = ((short)(PusteVane.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[25].Value = global::System.DBNull.Value;
            }
            if ((Profil == null)) {
                this.Adapter.InsertCommand.Parameters[26].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[26].Value = ((string)(Profil));
            }
            if ((PerioForhold == null)) {
                this.Adapter.InsertCommand.Parameters[27].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[27].Value = ((string)(PerioForhold));
            }
            if ((Koop.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[28].Value = ((short)(Koop.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[28].Value = global::System.DBNull.Value;
            }
            if ((Hyg.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[29].Value = ((short)(Hyg.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[29].Value = global::System.DBNull.Value;
            }
            if ((Karies.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[30].Value = ((short)(Karies.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[30].Value = global::System.DBNull.Value;
            }
            if ((TidlTraume == null)) {
                this.Adapter.InsertCommand.Parameters[31].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[31].Value = ((string)(TidlTraume));
            }
            if ((PasientVane == null)) {
                this.Adapter.InsertCommand.Parameters[32].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[32].Value = ((string)(PasientVane));
            }
            if ((PasientVane2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[33].Value = ((short)(PasientVane2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[33].Value = global::System.DBNull.Value;
            }
            if ((Psyke == null)) {
                this.Adapter.InsertCommand.Parameters[34].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[34].Value = ((string)(Psyke));
            }
            if ((KjeveProb == null)) {
                this.Adapter.InsertCommand.Parameters[35].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[35].Value = ((string)(KjeveProb));
            }
            if ((TidlOrt == null)) {
                this.Adapter.InsertCommand.Parameters[36].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[36].Value = ((string)(TidlOrt));
            }
            if ((AndreFam == null)) {
                this.Adapter.InsertCommand.Parameters[37].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[37].Value = ((string)(AndreFam));
            }
            if ((SubBeh == null)) {
                this.Adapter.InsertCommand.Parameters[38].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[38].Value = ((string)(SubBeh));
            }
            if ((Annet == null)) {
                this.Adapter.InsertCommand.Parameters[39].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[39].Value = ((string)(Annet));
            }
            if ((Ovf0.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[40].Value = ((short)(Ovf0.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[40].Value = global::System.DBNull.Value;
            }
            if ((Ovf1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[41].Value = ((short)(Ovf1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[41].Value = global::System.DBNull.Value;
            }
            if ((Ovf2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[42].Value = ((short)(Ovf2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[42].Value = global::System.DBNull.Value;
            }
            if ((Ovf3.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[43].Value = ((short)(Ovf3.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[43].Value = global::System.DBNull.Value;
            }
            if ((Ovf4.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[44].Value = ((short)(Ovf4.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[44].Value = global::System.DBNull.Value;
            }
            if ((Ovf5.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[45].Value = ((short)(Ovf5.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[45].Value = global::System.DBNull.Value;
            }
            if ((Ovf6.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[46].Value = ((short)(Ovf6.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[46].Value = global::System.DBNull.Value;
            }
            if ((Ovf7.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[47].Value = ((short)(Ovf7.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[47].Value = global::System.DBNull.Value;
            }
            if ((Ovf8.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[48].Value = ((short)(Ovf8.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[48].Value = global::System.DBNull.Value;
            }
            if ((Ovf9.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[49].Value = ((short)(Ovf9.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[49].Value = global::System.DBNull.Value;
            }
            if ((Ovf10.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[50].Value = ((short)(Ovf10.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[50].Value = global::System.DBNull.Value;
            }
            if ((Ovf11.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[51].Value = ((short)(Ovf11.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[51].Value = global::System.DBNull.Value;
            }
            if ((Ovf12.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[52].Value = ((short)(Ovf12.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[52].Value = global::System.DBNull.Value;
            }
            if ((Ovf13.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[53].Value = ((short)(Ovf13.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[53].Value = global::System.DBNull.Value;
            }
            if ((Ovf14.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[54].Value = ((short)(Ovf14.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[54].Value = global::System.DBNull.Value;
            }
            if ((Ovf15.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[55].Value = ((short)(Ovf15.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[55].Value = global::System.DBNull.Value;
            }
            if ((Ovf16.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[56].Value = ((short)(Ovf16.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[56].Value = global::System.DBNull.Value;
            }
            if ((Profil0.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[57].Value = ((short)(Profil0.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[57].Value = global::System.DBNull.Value;
            }
            if ((PerioForhold0.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[58].Value = ((short)(PerioForhold0.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[58].Value = global::System.DBNull.Value;
            }
            if ((AngleCL1 == null)) {
                this.Adapter.InsertCommand.Parameters[59].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[59].Value = ((string)(AngleCL1));
            }
            if ((AngleCL2 == null)) {
                this.Adapter.InsertCommand.Parameters[60].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[60].Value = ((string)(AngleCL2));
            }
            if ((TannRel0.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[61].Value = ((int)(TannRel0.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[61].Value = global::System.DBNull.Value;
            }
            if ((TannRel1.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[62].Value = ((int)(TannRel1.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[62].Value = global::System.DBNull.Value;
            }
            if ((TannRel2.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[63].Value = ((int)(TannRel2.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[63].Value = global::System.DBNull.Value;
            }
            if ((TannRel3.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[64].Value = ((int)(TannRel3.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[64].Value = global::System.DBNull.Value;
            }
            if ((KryssSaksText == null)) {
                this.Adapter.InsertCommand.Parameters[65].Value = global::System.DBNull.Value;
            }
            else {
                this.Adapter.InsertCommand.Parameters[65].Value = ((string)(KryssSaksText));
            }
            if ((Poverkjeve3.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[66].Value = ((short)(Poverkjeve3.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[66].Value = global::System.DBNull.Value;
            }
            if ((Poverkjeve4.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[67].Value = ((short)(Poverkjeve4.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[67].Value = global::System.DBNull.Value;
            }
            if ((Punderkjeve3.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[68].Value = ((short)(Punderkjeve3.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[68].Value = global::System.DBNull.Value;
            }
            if ((Punderkjeve4.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[69].Value = ((short)(Punderkjeve4.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[69].Value = global::System.DBNull.Value;
            }
            if ((PasientVane3.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[70].Value = ((short)(PasientVane3.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[70].Value = global::System.DBNull.Value;
            }
            if ((PasientVane4.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[71].Value = ((short)(PasientVane4.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[71].Value = global::System.DBNull.Value;
            }
            if ((PasientVane5.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[72].Value = ((short)(PasientVane5.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[72].Value = global::System.DBNull.Value;
            }
            if ((PasientVane6.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[73].Value = ((short)(PasientVane6.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[73].Value = global::System.DBNull.Value;
            }
            if ((PasientVane7.HasValue == true)) {
                this.Adapter.InsertCommand.Parameters[74].Value = ((short)(PasientVane7.Value));
            }
            else {
                this.Adapter.InsertCommand.Parameters[74].Value = global::System.DBNull.Value;
            }
            global::System.Data.ConnectionState previousConnectionState = this.Adapter.InsertCommand.Connection.State;
            if (((this.Adapter.InsertCommand.Connection.State & global::System.Data.ConnectionState.Open) 
                        != global::System.Data.ConnectionState.Open)) {
                this.Adapter.InsertCommand.Connection.Open();
            }
            int returnValue;
            try {
                returnValue = this.Adapter.InsertCommand.ExecuteNonQuery();
            }
            finally {
                if ((previousConnectionState == global::System.Data.ConnectionState.Closed)) {
                    this.Adapter.InsertCommand.Connection.Close();
                }
            }
            return returnValue;
        }
    }
}

#pragma warning restore 1591
