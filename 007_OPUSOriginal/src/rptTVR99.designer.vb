Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptTVR99
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptTVR99))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.tNavn = New DataDynamics.ActiveReports.TextBox
        Me.tAdr1 = New DataDynamics.ActiveReports.TextBox
        Me.tPost = New DataDynamics.ActiveReports.TextBox
        Me.tSted = New DataDynamics.ActiveReports.TextBox
        Me.BehandlandeTL_HY = New DataDynamics.ActiveReports.TextBox
        Me.pPersNr = New DataDynamics.ActiveReports.TextBox
        Me.pFKLand = New DataDynamics.ActiveReports.TextBox
        Me.pNavn = New DataDynamics.ActiveReports.TextBox
        Me.FSkatt = New DataDynamics.ActiveReports.TextBox
        Me.tFSkattText = New DataDynamics.ActiveReports.TextBox
        Me.ForProv = New DataDynamics.ActiveReports.TextBox
        Me.Par9 = New DataDynamics.ActiveReports.TextBox
        Me.Konven = New DataDynamics.ActiveReports.TextBox
        Me.EUESS = New DataDynamics.ActiveReports.TextBox
        Me.Till = New DataDynamics.ActiveReports.TextBox
        Me.Fran = New DataDynamics.ActiveReports.TextBox
        Me.pRem_text = New DataDynamics.ActiveReports.TextBox
        Me.Behl_Start = New DataDynamics.ActiveReports.TextBox
        Me.Behl_Stopp = New DataDynamics.ActiveReports.TextBox
        Me.ABStart = New DataDynamics.ActiveReports.TextBox
        Me.SummaAvdrKarens = New DataDynamics.ActiveReports.TextBox
        Me.SenasteReknDatum = New DataDynamics.ActiveReports.TextBox
        Me.dDatum0 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum1 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum2 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum3 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum4 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum5 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum6 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum7 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum8 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum9 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum10 = New DataDynamics.ActiveReports.TextBox
        Me.dDatum11 = New DataDynamics.ActiveReports.TextBox
        Me.dKode0 = New DataDynamics.ActiveReports.TextBox
        Me.dKode1 = New DataDynamics.ActiveReports.TextBox
        Me.dKode2 = New DataDynamics.ActiveReports.TextBox
        Me.dKode3 = New DataDynamics.ActiveReports.TextBox
        Me.dKode4 = New DataDynamics.ActiveReports.TextBox
        Me.dKode5 = New DataDynamics.ActiveReports.TextBox
        Me.dKode6 = New DataDynamics.ActiveReports.TextBox
        Me.dKode7 = New DataDynamics.ActiveReports.TextBox
        Me.dKode8 = New DataDynamics.ActiveReports.TextBox
        Me.dKode9 = New DataDynamics.ActiveReports.TextBox
        Me.dKode10 = New DataDynamics.ActiveReports.TextBox
        Me.dKode11 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk0 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk1 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk2 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk3 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk4 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk5 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk6 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk7 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk8 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk9 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk10 = New DataDynamics.ActiveReports.TextBox
        Me.dBesk11 = New DataDynamics.ActiveReports.TextBox
        Me.dTann0 = New DataDynamics.ActiveReports.TextBox
        Me.dTann1 = New DataDynamics.ActiveReports.TextBox
        Me.dTann2 = New DataDynamics.ActiveReports.TextBox
        Me.dTann3 = New DataDynamics.ActiveReports.TextBox
        Me.dTann4 = New DataDynamics.ActiveReports.TextBox
        Me.dTann5 = New DataDynamics.ActiveReports.TextBox
        Me.dTann6 = New DataDynamics.ActiveReports.TextBox
        Me.dTann7 = New DataDynamics.ActiveReports.TextBox
        Me.dTann8 = New DataDynamics.ActiveReports.TextBox
        Me.dTann9 = New DataDynamics.ActiveReports.TextBox
        Me.dTann10 = New DataDynamics.ActiveReports.TextBox
        Me.dTann11 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling0 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling1 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling2 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling3 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling4 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling5 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling6 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling7 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling8 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling9 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling10 = New DataDynamics.ActiveReports.TextBox
        Me.dFylling11 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt0 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt1 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt2 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt3 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt4 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt5 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt6 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt7 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt8 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt9 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt10 = New DataDynamics.ActiveReports.TextBox
        Me.dMinutt11 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop0 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_0 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_0 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop1 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop2 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop3 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop4 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop5 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop6 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop7 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop8 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop9 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop10 = New DataDynamics.ActiveReports.TextBox
        Me.dBelop11 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_1 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_2 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_3 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_4 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_5 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_6 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_7 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_8 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_9 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_10 = New DataDynamics.ActiveReports.TextBox
        Me.dFK1_11 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_1 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_2 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_3 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_4 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_5 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_6 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_7 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_8 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_9 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_10 = New DataDynamics.ActiveReports.TextBox
        Me.dFK2_11 = New DataDynamics.ActiveReports.TextBox
        Me.p_0 = New DataDynamics.ActiveReports.TextBox
        Me.p_1 = New DataDynamics.ActiveReports.TextBox
        Me.p_2 = New DataDynamics.ActiveReports.TextBox
        Me.p_3 = New DataDynamics.ActiveReports.TextBox
        Me.FK1_0 = New DataDynamics.ActiveReports.TextBox
        Me.FK2_0 = New DataDynamics.ActiveReports.TextBox
        Me.FK2_1 = New DataDynamics.ActiveReports.TextBox
        Me.FK2_2 = New DataDynamics.ActiveReports.TextBox
        Me.FK2_3 = New DataDynamics.ActiveReports.TextBox
        Me.FK2_4 = New DataDynamics.ActiveReports.TextBox
        Me.dMemo = New DataDynamics.ActiveReports.TextBox
        Me.FNr = New DataDynamics.ActiveReports.TextBox
        Me.AbEnd = New DataDynamics.ActiveReports.TextBox
        Me.txtLAF = New DataDynamics.ActiveReports.TextBox
        Me.txtLSP = New DataDynamics.ActiveReports.TextBox
        Me.txtHogKostnadsskydd = New DataDynamics.ActiveReports.TextBox
        Me.txtFHP = New DataDynamics.ActiveReports.TextBox
        Me.txtLevNo = New DataDynamics.ActiveReports.TextBox
        Me.txtClinicNo = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.tNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BehandlandeTL_HY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pPersNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pFKLand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FSkatt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tFSkattText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ForProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Par9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Konven, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EUESS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Till, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pRem_text, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Behl_Start, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Behl_Stopp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ABStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SummaAvdrKarens, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SenasteReknDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKode11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBesk11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTann11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFylling11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMinutt11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBelop11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK1_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dFK2_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FK1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FK2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FK2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FK2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FK2_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FK2_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AbEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLAF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLSP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHogKostnadsskydd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFHP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLevNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtClinicNo, System.ComponentModel.ISupportInitialize).BeginInit()
        'Detail
        Me.Detail.CanGrow = False
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.tNavn, Me.tAdr1, Me.tPost, Me.tSted, Me.BehandlandeTL_HY, Me.pPersNr, Me.pFKLand, Me.pNavn, Me.FSkatt, Me.tFSkattText, Me.ForProv, Me.Par9, Me.Konven, Me.EUESS, Me.Till, Me.Fran, Me.pRem_text, Me.Behl_Start, Me.Behl_Stopp, Me.ABStart, Me.SummaAvdrKarens, Me.SenasteReknDatum, Me.dDatum0, Me.dDatum1, Me.dDatum2, Me.dDatum3, Me.dDatum4, Me.dDatum5, Me.dDatum6, Me.dDatum7, Me.dDatum8, Me.dDatum9, Me.dDatum10, Me.dDatum11, Me.dKode0, Me.dKode1, Me.dKode2, Me.dKode3, Me.dKode4, Me.dKode5, Me.dKode6, Me.dKode7, Me.dKode8, Me.dKode9, Me.dKode10, Me.dKode11, Me.dBesk0, Me.dBesk1, Me.dBesk2, Me.dBesk3, Me.dBesk4, Me.dBesk5, Me.dBesk6, Me.dBesk7, Me.dBesk8, Me.dBesk9, Me.dBesk10, Me.dBesk11, Me.dTann0, Me.dTann1, Me.dTann2, Me.dTann3, Me.dTann4, Me.dTann5, Me.dTann6, Me.dTann7, Me.dTann8, Me.dTann9, Me.dTann10, Me.dTann11, Me.dFylling0, Me.dFylling1, Me.dFylling2, Me.dFylling3, Me.dFylling4, Me.dFylling5, Me.dFylling6, Me.dFylling7, Me.dFylling8, Me.dFylling9, Me.dFylling10, Me.dFylling11, Me.dMinutt0, Me.dMinutt1, Me.dMinutt2, Me.dMinutt3, Me.dMinutt4, Me.dMinutt5, Me.dMinutt6, Me.dMinutt7, Me.dMinutt8, Me.dMinutt9, Me.dMinutt10, Me.dMinutt11, Me.dBelop0, Me.dFK1_0, Me.dFK2_0, Me.dBelop1, Me.dBelop2, Me.dBelop3, Me.dBelop4, Me.dBelop5, Me.dBelop6, Me.dBelop7, Me.dBelop8, Me.dBelop9, Me.dBelop10, Me.dBelop11, Me.dFK1_1, Me.dFK1_2, Me.dFK1_3, Me.dFK1_4, Me.dFK1_5, Me.dFK1_6, Me.dFK1_7, Me.dFK1_8, Me.dFK1_9, Me.dFK1_10, Me.dFK1_11, Me.dFK2_1, Me.dFK2_2, Me.dFK2_3, Me.dFK2_4, Me.dFK2_5, Me.dFK2_6, Me.dFK2_7, Me.dFK2_8, Me.dFK2_9, Me.dFK2_10, Me.dFK2_11, Me.p_0, Me.p_1, Me.p_2, Me.p_3, Me.FK1_0, Me.FK2_0, Me.FK2_1, Me.FK2_2, Me.FK2_3, Me.FK2_4, Me.dMemo, Me.FNr, Me.AbEnd, Me.txtLAF, Me.txtLSP, Me.txtHogKostnadsskydd, Me.txtFHP, Me.txtLevNo, Me.txtClinicNo})
        Me.Detail.Height = 10.41667!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        'tNavn
        Me.tNavn.DistinctField = Nothing
        Me.tNavn.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.tNavn.Location = CType(resources.GetObject("tNavn.Location"), System.Drawing.PointF)
        Me.tNavn.Name = "tNavn"
        Me.tNavn.OutputFormat = Nothing
        Me.tNavn.Size = New System.Drawing.SizeF(3.298611!, 0.1875!)
        Me.tNavn.Text = Nothing
        'tAdr1
        Me.tAdr1.DistinctField = Nothing
        Me.tAdr1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.tAdr1.Location = CType(resources.GetObject("tAdr1.Location"), System.Drawing.PointF)
        Me.tAdr1.Name = "tAdr1"
        Me.tAdr1.OutputFormat = Nothing
        Me.tAdr1.Size = New System.Drawing.SizeF(3.298611!, 0.1875!)
        Me.tAdr1.Text = Nothing
        'tPost
        Me.tPost.DistinctField = Nothing
        Me.tPost.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.tPost.Location = CType(resources.GetObject("tPost.Location"), System.Drawing.PointF)
        Me.tPost.Name = "tPost"
        Me.tPost.OutputFormat = Nothing
        Me.tPost.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.tPost.Text = Nothing
        'tSted
        Me.tSted.DistinctField = Nothing
        Me.tSted.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.tSted.Location = CType(resources.GetObject("tSted.Location"), System.Drawing.PointF)
        Me.tSted.Name = "tSted"
        Me.tSted.OutputFormat = Nothing
        Me.tSted.Size = New System.Drawing.SizeF(2.083333!, 0.1875!)
        Me.tSted.Text = Nothing
        'BehandlandeTL_HY
        Me.BehandlandeTL_HY.DistinctField = Nothing
        Me.BehandlandeTL_HY.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.BehandlandeTL_HY.Location = CType(resources.GetObject("BehandlandeTL_HY.Location"), System.Drawing.PointF)
        Me.BehandlandeTL_HY.Name = "BehandlandeTL_HY"
        Me.BehandlandeTL_HY.OutputFormat = Nothing
        Me.BehandlandeTL_HY.Size = New System.Drawing.SizeF(1.875!, 0.1875!)
        Me.BehandlandeTL_HY.Text = Nothing
        'pPersNr
        Me.pPersNr.DistinctField = Nothing
        Me.pPersNr.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.pPersNr.Location = CType(resources.GetObject("pPersNr.Location"), System.Drawing.PointF)
        Me.pPersNr.Name = "pPersNr"
        Me.pPersNr.OutputFormat = Nothing
        Me.pPersNr.Size = New System.Drawing.SizeF(1.875!, 0.1875!)
        Me.pPersNr.Text = Nothing
        'pFKLand
        Me.pFKLand.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.pFKLand.DistinctField = Nothing
        Me.pFKLand.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.pFKLand.Location = CType(resources.GetObject("pFKLand.Location"), System.Drawing.PointF)
        Me.pFKLand.Name = "pFKLand"
        Me.pFKLand.OutputFormat = Nothing
        Me.pFKLand.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.pFKLand.Text = Nothing
        'pNavn
        Me.pNavn.DistinctField = Nothing
        Me.pNavn.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.pNavn.Location = CType(resources.GetObject("pNavn.Location"), System.Drawing.PointF)
        Me.pNavn.Name = "pNavn"
        Me.pNavn.OutputFormat = Nothing
        Me.pNavn.Size = New System.Drawing.SizeF(2.986111!, 0.1875!)
        Me.pNavn.Text = Nothing
        'FSkatt
        Me.FSkatt.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.FSkatt.DistinctField = Nothing
        Me.FSkatt.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.FSkatt.Location = CType(resources.GetObject("FSkatt.Location"), System.Drawing.PointF)
        Me.FSkatt.Name = "FSkatt"
        Me.FSkatt.OutputFormat = Nothing
        Me.FSkatt.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.FSkatt.Text = Nothing
        'tFSkattText
        Me.tFSkattText.DistinctField = Nothing
        Me.tFSkattText.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.tFSkattText.Location = CType(resources.GetObject("tFSkattText.Location"), System.Drawing.PointF)
        Me.tFSkattText.Name = "tFSkattText"
        Me.tFSkattText.OutputFormat = Nothing
        Me.tFSkattText.Size = New System.Drawing.SizeF(1.736111!, 0.1875!)
        Me.tFSkattText.Text = Nothing
        'ForProv
        Me.ForProv.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.ForProv.DistinctField = Nothing
        Me.ForProv.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.ForProv.Location = CType(resources.GetObject("ForProv.Location"), System.Drawing.PointF)
        Me.ForProv.Name = "ForProv"
        Me.ForProv.OutputFormat = Nothing
        Me.ForProv.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.ForProv.Text = Nothing
        'Par9
        Me.Par9.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Par9.DistinctField = Nothing
        Me.Par9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Par9.Location = CType(resources.GetObject("Par9.Location"), System.Drawing.PointF)
        Me.Par9.Name = "Par9"
        Me.Par9.OutputFormat = Nothing
        Me.Par9.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.Par9.Text = Nothing
        'Konven
        Me.Konven.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Konven.DistinctField = Nothing
        Me.Konven.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Konven.Location = CType(resources.GetObject("Konven.Location"), System.Drawing.PointF)
        Me.Konven.Name = "Konven"
        Me.Konven.OutputFormat = Nothing
        Me.Konven.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.Konven.Text = Nothing
        'EUESS
        Me.EUESS.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.EUESS.DistinctField = Nothing
        Me.EUESS.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.EUESS.Location = CType(resources.GetObject("EUESS.Location"), System.Drawing.PointF)
        Me.EUESS.Name = "EUESS"
        Me.EUESS.OutputFormat = Nothing
        Me.EUESS.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.EUESS.Text = Nothing
        'Till
        Me.Till.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Till.DistinctField = Nothing
        Me.Till.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Till.Location = CType(resources.GetObject("Till.Location"), System.Drawing.PointF)
        Me.Till.Name = "Till"
        Me.Till.OutputFormat = Nothing
        Me.Till.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.Till.Text = Nothing
        'Fran
        Me.Fran.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Fran.DistinctField = Nothing
        Me.Fran.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Fran.Location = CType(resources.GetObject("Fran.Location"), System.Drawing.PointF)
        Me.Fran.Name = "Fran"
        Me.Fran.OutputFormat = Nothing
        Me.Fran.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.Fran.Text = Nothing
        'pRem_text
        Me.pRem_text.DistinctField = Nothing
        Me.pRem_text.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.pRem_text.Location = CType(resources.GetObject("pRem_text.Location"), System.Drawing.PointF)
        Me.pRem_text.Name = "pRem_text"
        Me.pRem_text.OutputFormat = Nothing
        Me.pRem_text.Size = New System.Drawing.SizeF(2.777778!, 0.1875!)
        Me.pRem_text.Text = Nothing
        'Behl_Start
        Me.Behl_Start.DistinctField = Nothing
        Me.Behl_Start.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Behl_Start.Location = CType(resources.GetObject("Behl_Start.Location"), System.Drawing.PointF)
        Me.Behl_Start.Name = "Behl_Start"
        Me.Behl_Start.OutputFormat = Nothing
        Me.Behl_Start.Size = New System.Drawing.SizeF(1.1875!, 0.1875!)
        Me.Behl_Start.Text = Nothing
        'Behl_Stopp
        Me.Behl_Stopp.DistinctField = Nothing
        Me.Behl_Stopp.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Behl_Stopp.Location = CType(resources.GetObject("Behl_Stopp.Location"), System.Drawing.PointF)
        Me.Behl_Stopp.Name = "Behl_Stopp"
        Me.Behl_Stopp.OutputFormat = Nothing
        Me.Behl_Stopp.Size = New System.Drawing.SizeF(1.1875!, 0.1875!)
        Me.Behl_Stopp.Text = Nothing
        'ABStart
        Me.ABStart.DistinctField = Nothing
        Me.ABStart.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.ABStart.Location = CType(resources.GetObject("ABStart.Location"), System.Drawing.PointF)
        Me.ABStart.Name = "ABStart"
        Me.ABStart.OutputFormat = Nothing
        Me.ABStart.Size = New System.Drawing.SizeF(1.1875!, 0.1875!)
        Me.ABStart.Text = Nothing
        'SummaAvdrKarens
        Me.SummaAvdrKarens.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.SummaAvdrKarens.DistinctField = Nothing
        Me.SummaAvdrKarens.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.SummaAvdrKarens.Location = CType(resources.GetObject("SummaAvdrKarens.Location"), System.Drawing.PointF)
        Me.SummaAvdrKarens.Name = "SummaAvdrKarens"
        Me.SummaAvdrKarens.OutputFormat = Nothing
        Me.SummaAvdrKarens.Size = New System.Drawing.SizeF(1.388889!, 0.1875!)
        Me.SummaAvdrKarens.Text = Nothing
        'SenasteReknDatum
        Me.SenasteReknDatum.DistinctField = Nothing
        Me.SenasteReknDatum.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.SenasteReknDatum.Location = CType(resources.GetObject("SenasteReknDatum.Location"), System.Drawing.PointF)
        Me.SenasteReknDatum.Name = "SenasteReknDatum"
        Me.SenasteReknDatum.OutputFormat = Nothing
        Me.SenasteReknDatum.Size = New System.Drawing.SizeF(1.1875!, 0.1875!)
        Me.SenasteReknDatum.Text = Nothing
        'dDatum0
        Me.dDatum0.DistinctField = Nothing
        Me.dDatum0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum0.Location = CType(resources.GetObject("dDatum0.Location"), System.Drawing.PointF)
        Me.dDatum0.Name = "dDatum0"
        Me.dDatum0.OutputFormat = Nothing
        Me.dDatum0.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum0.Text = Nothing
        'dDatum1
        Me.dDatum1.DistinctField = Nothing
        Me.dDatum1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum1.Location = CType(resources.GetObject("dDatum1.Location"), System.Drawing.PointF)
        Me.dDatum1.Name = "dDatum1"
        Me.dDatum1.OutputFormat = Nothing
        Me.dDatum1.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum1.Text = Nothing
        'dDatum2
        Me.dDatum2.DistinctField = Nothing
        Me.dDatum2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum2.Location = CType(resources.GetObject("dDatum2.Location"), System.Drawing.PointF)
        Me.dDatum2.Name = "dDatum2"
        Me.dDatum2.OutputFormat = Nothing
        Me.dDatum2.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum2.Text = Nothing
        'dDatum3
        Me.dDatum3.DistinctField = Nothing
        Me.dDatum3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum3.Location = CType(resources.GetObject("dDatum3.Location"), System.Drawing.PointF)
        Me.dDatum3.Name = "dDatum3"
        Me.dDatum3.OutputFormat = Nothing
        Me.dDatum3.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum3.Text = Nothing
        'dDatum4
        Me.dDatum4.DistinctField = Nothing
        Me.dDatum4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum4.Location = CType(resources.GetObject("dDatum4.Location"), System.Drawing.PointF)
        Me.dDatum4.Name = "dDatum4"
        Me.dDatum4.OutputFormat = Nothing
        Me.dDatum4.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum4.Text = Nothing
        'dDatum5
        Me.dDatum5.DistinctField = Nothing
        Me.dDatum5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum5.Location = CType(resources.GetObject("dDatum5.Location"), System.Drawing.PointF)
        Me.dDatum5.Name = "dDatum5"
        Me.dDatum5.OutputFormat = Nothing
        Me.dDatum5.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum5.Text = Nothing
        'dDatum6
        Me.dDatum6.DistinctField = Nothing
        Me.dDatum6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum6.Location = CType(resources.GetObject("dDatum6.Location"), System.Drawing.PointF)
        Me.dDatum6.Name = "dDatum6"
        Me.dDatum6.OutputFormat = Nothing
        Me.dDatum6.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum6.Text = Nothing
        'dDatum7
        Me.dDatum7.DistinctField = Nothing
        Me.dDatum7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum7.Location = CType(resources.GetObject("dDatum7.Location"), System.Drawing.PointF)
        Me.dDatum7.Name = "dDatum7"
        Me.dDatum7.OutputFormat = Nothing
        Me.dDatum7.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum7.Text = Nothing
        'dDatum8
        Me.dDatum8.DistinctField = Nothing
        Me.dDatum8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum8.Location = CType(resources.GetObject("dDatum8.Location"), System.Drawing.PointF)
        Me.dDatum8.Name = "dDatum8"
        Me.dDatum8.OutputFormat = Nothing
        Me.dDatum8.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum8.Text = Nothing
        'dDatum9
        Me.dDatum9.DistinctField = Nothing
        Me.dDatum9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum9.Location = CType(resources.GetObject("dDatum9.Location"), System.Drawing.PointF)
        Me.dDatum9.Name = "dDatum9"
        Me.dDatum9.OutputFormat = Nothing
        Me.dDatum9.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum9.Text = Nothing
        'dDatum10
        Me.dDatum10.DistinctField = Nothing
        Me.dDatum10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum10.Location = CType(resources.GetObject("dDatum10.Location"), System.Drawing.PointF)
        Me.dDatum10.Name = "dDatum10"
        Me.dDatum10.OutputFormat = Nothing
        Me.dDatum10.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum10.Text = Nothing
        'dDatum11
        Me.dDatum11.DistinctField = Nothing
        Me.dDatum11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dDatum11.Location = CType(resources.GetObject("dDatum11.Location"), System.Drawing.PointF)
        Me.dDatum11.Name = "dDatum11"
        Me.dDatum11.OutputFormat = Nothing
        Me.dDatum11.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.dDatum11.Text = Nothing
        'dKode0
        Me.dKode0.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode0.DistinctField = Nothing
        Me.dKode0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode0.Location = CType(resources.GetObject("dKode0.Location"), System.Drawing.PointF)
        Me.dKode0.Name = "dKode0"
        Me.dKode0.OutputFormat = Nothing
        Me.dKode0.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode0.Text = Nothing
        'dKode1
        Me.dKode1.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode1.DistinctField = Nothing
        Me.dKode1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode1.Location = CType(resources.GetObject("dKode1.Location"), System.Drawing.PointF)
        Me.dKode1.Name = "dKode1"
        Me.dKode1.OutputFormat = Nothing
        Me.dKode1.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode1.Text = Nothing
        'dKode2
        Me.dKode2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode2.DistinctField = Nothing
        Me.dKode2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode2.Location = CType(resources.GetObject("dKode2.Location"), System.Drawing.PointF)
        Me.dKode2.Name = "dKode2"
        Me.dKode2.OutputFormat = Nothing
        Me.dKode2.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode2.Text = Nothing
        'dKode3
        Me.dKode3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode3.DistinctField = Nothing
        Me.dKode3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode3.Location = CType(resources.GetObject("dKode3.Location"), System.Drawing.PointF)
        Me.dKode3.Name = "dKode3"
        Me.dKode3.OutputFormat = Nothing
        Me.dKode3.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode3.Text = Nothing
        'dKode4
        Me.dKode4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode4.DistinctField = Nothing
        Me.dKode4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode4.Location = CType(resources.GetObject("dKode4.Location"), System.Drawing.PointF)
        Me.dKode4.Name = "dKode4"
        Me.dKode4.OutputFormat = Nothing
        Me.dKode4.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode4.Text = Nothing
        'dKode5
        Me.dKode5.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode5.DistinctField = Nothing
        Me.dKode5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode5.Location = CType(resources.GetObject("dKode5.Location"), System.Drawing.PointF)
        Me.dKode5.Name = "dKode5"
        Me.dKode5.OutputFormat = Nothing
        Me.dKode5.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode5.Text = Nothing
        'dKode6
        Me.dKode6.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode6.DistinctField = Nothing
        Me.dKode6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode6.Location = CType(resources.GetObject("dKode6.Location"), System.Drawing.PointF)
        Me.dKode6.Name = "dKode6"
        Me.dKode6.OutputFormat = Nothing
        Me.dKode6.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode6.Text = Nothing
        'dKode7
        Me.dKode7.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode7.DistinctField = Nothing
        Me.dKode7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode7.Location = CType(resources.GetObject("dKode7.Location"), System.Drawing.PointF)
        Me.dKode7.Name = "dKode7"
        Me.dKode7.OutputFormat = Nothing
        Me.dKode7.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode7.Text = Nothing
        'dKode8
        Me.dKode8.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode8.DistinctField = Nothing
        Me.dKode8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode8.Location = CType(resources.GetObject("dKode8.Location"), System.Drawing.PointF)
        Me.dKode8.Name = "dKode8"
        Me.dKode8.OutputFormat = Nothing
        Me.dKode8.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode8.Text = Nothing
        'dKode9
        Me.dKode9.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode9.DistinctField = Nothing
        Me.dKode9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode9.Location = CType(resources.GetObject("dKode9.Location"), System.Drawing.PointF)
        Me.dKode9.Name = "dKode9"
        Me.dKode9.OutputFormat = Nothing
        Me.dKode9.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode9.Text = Nothing
        'dKode10
        Me.dKode10.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode10.DistinctField = Nothing
        Me.dKode10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode10.Location = CType(resources.GetObject("dKode10.Location"), System.Drawing.PointF)
        Me.dKode10.Name = "dKode10"
        Me.dKode10.OutputFormat = Nothing
        Me.dKode10.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode10.Text = Nothing
        'dKode11
        Me.dKode11.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dKode11.DistinctField = Nothing
        Me.dKode11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dKode11.Location = CType(resources.GetObject("dKode11.Location"), System.Drawing.PointF)
        Me.dKode11.Name = "dKode11"
        Me.dKode11.OutputFormat = Nothing
        Me.dKode11.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dKode11.Text = Nothing
        'dBesk0
        Me.dBesk0.CanGrow = False
        Me.dBesk0.DistinctField = Nothing
        Me.dBesk0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk0.Location = CType(resources.GetObject("dBesk0.Location"), System.Drawing.PointF)
        Me.dBesk0.Name = "dBesk0"
        Me.dBesk0.OutputFormat = Nothing
        Me.dBesk0.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk0.Text = Nothing
        'dBesk1
        Me.dBesk1.CanGrow = False
        Me.dBesk1.DistinctField = Nothing
        Me.dBesk1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk1.Location = CType(resources.GetObject("dBesk1.Location"), System.Drawing.PointF)
        Me.dBesk1.Name = "dBesk1"
        Me.dBesk1.OutputFormat = Nothing
        Me.dBesk1.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk1.Text = Nothing
        'dBesk2
        Me.dBesk2.CanGrow = False
        Me.dBesk2.DistinctField = Nothing
        Me.dBesk2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk2.Location = CType(resources.GetObject("dBesk2.Location"), System.Drawing.PointF)
        Me.dBesk2.Name = "dBesk2"
        Me.dBesk2.OutputFormat = Nothing
        Me.dBesk2.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk2.Text = Nothing
        'dBesk3
        Me.dBesk3.CanGrow = False
        Me.dBesk3.DistinctField = Nothing
        Me.dBesk3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk3.Location = CType(resources.GetObject("dBesk3.Location"), System.Drawing.PointF)
        Me.dBesk3.Name = "dBesk3"
        Me.dBesk3.OutputFormat = Nothing
        Me.dBesk3.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk3.Text = Nothing
        'dBesk4
        Me.dBesk4.CanGrow = False
        Me.dBesk4.DistinctField = Nothing
        Me.dBesk4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk4.Location = CType(resources.GetObject("dBesk4.Location"), System.Drawing.PointF)
        Me.dBesk4.Name = "dBesk4"
        Me.dBesk4.OutputFormat = Nothing
        Me.dBesk4.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk4.Text = Nothing
        'dBesk5
        Me.dBesk5.CanGrow = False
        Me.dBesk5.DistinctField = Nothing
        Me.dBesk5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk5.Location = CType(resources.GetObject("dBesk5.Location"), System.Drawing.PointF)
        Me.dBesk5.Name = "dBesk5"
        Me.dBesk5.OutputFormat = Nothing
        Me.dBesk5.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk5.Text = Nothing
        'dBesk6
        Me.dBesk6.CanGrow = False
        Me.dBesk6.DistinctField = Nothing
        Me.dBesk6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk6.Location = CType(resources.GetObject("dBesk6.Location"), System.Drawing.PointF)
        Me.dBesk6.Name = "dBesk6"
        Me.dBesk6.OutputFormat = Nothing
        Me.dBesk6.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk6.Text = Nothing
        'dBesk7
        Me.dBesk7.CanGrow = False
        Me.dBesk7.DistinctField = Nothing
        Me.dBesk7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk7.Location = CType(resources.GetObject("dBesk7.Location"), System.Drawing.PointF)
        Me.dBesk7.Name = "dBesk7"
        Me.dBesk7.OutputFormat = Nothing
        Me.dBesk7.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk7.Text = Nothing
        'dBesk8
        Me.dBesk8.CanGrow = False
        Me.dBesk8.DistinctField = Nothing
        Me.dBesk8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk8.Location = CType(resources.GetObject("dBesk8.Location"), System.Drawing.PointF)
        Me.dBesk8.Name = "dBesk8"
        Me.dBesk8.OutputFormat = Nothing
        Me.dBesk8.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk8.Text = Nothing
        'dBesk9
        Me.dBesk9.CanGrow = False
        Me.dBesk9.DistinctField = Nothing
        Me.dBesk9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk9.Location = CType(resources.GetObject("dBesk9.Location"), System.Drawing.PointF)
        Me.dBesk9.Name = "dBesk9"
        Me.dBesk9.OutputFormat = Nothing
        Me.dBesk9.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk9.Text = Nothing
        'dBesk10
        Me.dBesk10.CanGrow = False
        Me.dBesk10.DistinctField = Nothing
        Me.dBesk10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk10.Location = CType(resources.GetObject("dBesk10.Location"), System.Drawing.PointF)
        Me.dBesk10.Name = "dBesk10"
        Me.dBesk10.OutputFormat = Nothing
        Me.dBesk10.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk10.Text = Nothing
        'dBesk11
        Me.dBesk11.CanGrow = False
        Me.dBesk11.DistinctField = Nothing
        Me.dBesk11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBesk11.Location = CType(resources.GetObject("dBesk11.Location"), System.Drawing.PointF)
        Me.dBesk11.Name = "dBesk11"
        Me.dBesk11.OutputFormat = Nothing
        Me.dBesk11.Size = New System.Drawing.SizeF(2.510417!, 0.2708333!)
        Me.dBesk11.Text = Nothing
        'dTann0
        Me.dTann0.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann0.DistinctField = Nothing
        Me.dTann0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann0.Location = CType(resources.GetObject("dTann0.Location"), System.Drawing.PointF)
        Me.dTann0.Name = "dTann0"
        Me.dTann0.OutputFormat = Nothing
        Me.dTann0.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann0.Text = Nothing
        'dTann1
        Me.dTann1.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann1.DistinctField = Nothing
        Me.dTann1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann1.Location = CType(resources.GetObject("dTann1.Location"), System.Drawing.PointF)
        Me.dTann1.Name = "dTann1"
        Me.dTann1.OutputFormat = Nothing
        Me.dTann1.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann1.Text = Nothing
        'dTann2
        Me.dTann2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann2.DistinctField = Nothing
        Me.dTann2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann2.Location = CType(resources.GetObject("dTann2.Location"), System.Drawing.PointF)
        Me.dTann2.Name = "dTann2"
        Me.dTann2.OutputFormat = Nothing
        Me.dTann2.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann2.Text = Nothing
        'dTann3
        Me.dTann3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann3.DistinctField = Nothing
        Me.dTann3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann3.Location = CType(resources.GetObject("dTann3.Location"), System.Drawing.PointF)
        Me.dTann3.Name = "dTann3"
        Me.dTann3.OutputFormat = Nothing
        Me.dTann3.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann3.Text = Nothing
        'dTann4
        Me.dTann4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann4.DistinctField = Nothing
        Me.dTann4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann4.Location = CType(resources.GetObject("dTann4.Location"), System.Drawing.PointF)
        Me.dTann4.Name = "dTann4"
        Me.dTann4.OutputFormat = Nothing
        Me.dTann4.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann4.Text = Nothing
        'dTann5
        Me.dTann5.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann5.DistinctField = Nothing
        Me.dTann5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann5.Location = CType(resources.GetObject("dTann5.Location"), System.Drawing.PointF)
        Me.dTann5.Name = "dTann5"
        Me.dTann5.OutputFormat = Nothing
        Me.dTann5.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann5.Text = Nothing
        'dTann6
        Me.dTann6.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann6.DistinctField = Nothing
        Me.dTann6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann6.Location = CType(resources.GetObject("dTann6.Location"), System.Drawing.PointF)
        Me.dTann6.Name = "dTann6"
        Me.dTann6.OutputFormat = Nothing
        Me.dTann6.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann6.Text = Nothing
        'dTann7
        Me.dTann7.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann7.DistinctField = Nothing
        Me.dTann7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann7.Location = CType(resources.GetObject("dTann7.Location"), System.Drawing.PointF)
        Me.dTann7.Name = "dTann7"
        Me.dTann7.OutputFormat = Nothing
        Me.dTann7.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann7.Text = Nothing
        'dTann8
        Me.dTann8.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann8.DistinctField = Nothing
        Me.dTann8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann8.Location = CType(resources.GetObject("dTann8.Location"), System.Drawing.PointF)
        Me.dTann8.Name = "dTann8"
        Me.dTann8.OutputFormat = Nothing
        Me.dTann8.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann8.Text = Nothing
        'dTann9
        Me.dTann9.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann9.DistinctField = Nothing
        Me.dTann9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann9.Location = CType(resources.GetObject("dTann9.Location"), System.Drawing.PointF)
        Me.dTann9.Name = "dTann9"
        Me.dTann9.OutputFormat = Nothing
        Me.dTann9.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann9.Text = Nothing
        'dTann10
        Me.dTann10.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann10.DistinctField = Nothing
        Me.dTann10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann10.Location = CType(resources.GetObject("dTann10.Location"), System.Drawing.PointF)
        Me.dTann10.Name = "dTann10"
        Me.dTann10.OutputFormat = Nothing
        Me.dTann10.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann10.Text = Nothing
        'dTann11
        Me.dTann11.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dTann11.DistinctField = Nothing
        Me.dTann11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dTann11.Location = CType(resources.GetObject("dTann11.Location"), System.Drawing.PointF)
        Me.dTann11.Name = "dTann11"
        Me.dTann11.OutputFormat = Nothing
        Me.dTann11.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.dTann11.Text = Nothing
        'dFylling0
        Me.dFylling0.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling0.DistinctField = Nothing
        Me.dFylling0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling0.Location = CType(resources.GetObject("dFylling0.Location"), System.Drawing.PointF)
        Me.dFylling0.Name = "dFylling0"
        Me.dFylling0.OutputFormat = Nothing
        Me.dFylling0.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling0.Text = Nothing
        'dFylling1
        Me.dFylling1.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling1.DistinctField = Nothing
        Me.dFylling1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling1.Location = CType(resources.GetObject("dFylling1.Location"), System.Drawing.PointF)
        Me.dFylling1.Name = "dFylling1"
        Me.dFylling1.OutputFormat = Nothing
        Me.dFylling1.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling1.Text = Nothing
        'dFylling2
        Me.dFylling2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling2.DistinctField = Nothing
        Me.dFylling2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling2.Location = CType(resources.GetObject("dFylling2.Location"), System.Drawing.PointF)
        Me.dFylling2.Name = "dFylling2"
        Me.dFylling2.OutputFormat = Nothing
        Me.dFylling2.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling2.Text = Nothing
        'dFylling3
        Me.dFylling3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling3.DistinctField = Nothing
        Me.dFylling3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling3.Location = CType(resources.GetObject("dFylling3.Location"), System.Drawing.PointF)
        Me.dFylling3.Name = "dFylling3"
        Me.dFylling3.OutputFormat = Nothing
        Me.dFylling3.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling3.Text = Nothing
        'dFylling4
        Me.dFylling4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling4.DistinctField = Nothing
        Me.dFylling4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling4.Location = CType(resources.GetObject("dFylling4.Location"), System.Drawing.PointF)
        Me.dFylling4.Name = "dFylling4"
        Me.dFylling4.OutputFormat = Nothing
        Me.dFylling4.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling4.Text = Nothing
        'dFylling5
        Me.dFylling5.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling5.DistinctField = Nothing
        Me.dFylling5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling5.Location = CType(resources.GetObject("dFylling5.Location"), System.Drawing.PointF)
        Me.dFylling5.Name = "dFylling5"
        Me.dFylling5.OutputFormat = Nothing
        Me.dFylling5.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling5.Text = Nothing
        'dFylling6
        Me.dFylling6.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling6.DistinctField = Nothing
        Me.dFylling6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling6.Location = CType(resources.GetObject("dFylling6.Location"), System.Drawing.PointF)
        Me.dFylling6.Name = "dFylling6"
        Me.dFylling6.OutputFormat = Nothing
        Me.dFylling6.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling6.Text = Nothing
        'dFylling7
        Me.dFylling7.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling7.DistinctField = Nothing
        Me.dFylling7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling7.Location = CType(resources.GetObject("dFylling7.Location"), System.Drawing.PointF)
        Me.dFylling7.Name = "dFylling7"
        Me.dFylling7.OutputFormat = Nothing
        Me.dFylling7.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling7.Text = Nothing
        'dFylling8
        Me.dFylling8.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling8.DistinctField = Nothing
        Me.dFylling8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling8.Location = CType(resources.GetObject("dFylling8.Location"), System.Drawing.PointF)
        Me.dFylling8.Name = "dFylling8"
        Me.dFylling8.OutputFormat = Nothing
        Me.dFylling8.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling8.Text = Nothing
        'dFylling9
        Me.dFylling9.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling9.DistinctField = Nothing
        Me.dFylling9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling9.Location = CType(resources.GetObject("dFylling9.Location"), System.Drawing.PointF)
        Me.dFylling9.Name = "dFylling9"
        Me.dFylling9.OutputFormat = Nothing
        Me.dFylling9.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling9.Text = Nothing
        'dFylling10
        Me.dFylling10.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling10.DistinctField = Nothing
        Me.dFylling10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling10.Location = CType(resources.GetObject("dFylling10.Location"), System.Drawing.PointF)
        Me.dFylling10.Name = "dFylling10"
        Me.dFylling10.OutputFormat = Nothing
        Me.dFylling10.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling10.Text = Nothing
        'dFylling11
        Me.dFylling11.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dFylling11.DistinctField = Nothing
        Me.dFylling11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFylling11.Location = CType(resources.GetObject("dFylling11.Location"), System.Drawing.PointF)
        Me.dFylling11.Name = "dFylling11"
        Me.dFylling11.OutputFormat = Nothing
        Me.dFylling11.Size = New System.Drawing.SizeF(0.2083333!, 0.1875!)
        Me.dFylling11.Text = Nothing
        'dMinutt0
        Me.dMinutt0.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt0.DistinctField = Nothing
        Me.dMinutt0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt0.Location = CType(resources.GetObject("dMinutt0.Location"), System.Drawing.PointF)
        Me.dMinutt0.Name = "dMinutt0"
        Me.dMinutt0.OutputFormat = Nothing
        Me.dMinutt0.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt0.Text = Nothing
        'dMinutt1
        Me.dMinutt1.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt1.DistinctField = Nothing
        Me.dMinutt1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt1.Location = CType(resources.GetObject("dMinutt1.Location"), System.Drawing.PointF)
        Me.dMinutt1.Name = "dMinutt1"
        Me.dMinutt1.OutputFormat = Nothing
        Me.dMinutt1.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt1.Text = Nothing
        'dMinutt2
        Me.dMinutt2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt2.DistinctField = Nothing
        Me.dMinutt2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt2.Location = CType(resources.GetObject("dMinutt2.Location"), System.Drawing.PointF)
        Me.dMinutt2.Name = "dMinutt2"
        Me.dMinutt2.OutputFormat = Nothing
        Me.dMinutt2.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt2.Text = Nothing
        'dMinutt3
        Me.dMinutt3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt3.DistinctField = Nothing
        Me.dMinutt3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt3.Location = CType(resources.GetObject("dMinutt3.Location"), System.Drawing.PointF)
        Me.dMinutt3.Name = "dMinutt3"
        Me.dMinutt3.OutputFormat = Nothing
        Me.dMinutt3.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt3.Text = Nothing
        'dMinutt4
        Me.dMinutt4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt4.DistinctField = Nothing
        Me.dMinutt4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt4.Location = CType(resources.GetObject("dMinutt4.Location"), System.Drawing.PointF)
        Me.dMinutt4.Name = "dMinutt4"
        Me.dMinutt4.OutputFormat = Nothing
        Me.dMinutt4.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt4.Text = Nothing
        'dMinutt5
        Me.dMinutt5.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt5.DistinctField = Nothing
        Me.dMinutt5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt5.Location = CType(resources.GetObject("dMinutt5.Location"), System.Drawing.PointF)
        Me.dMinutt5.Name = "dMinutt5"
        Me.dMinutt5.OutputFormat = Nothing
        Me.dMinutt5.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt5.Text = Nothing
        'dMinutt6
        Me.dMinutt6.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt6.DistinctField = Nothing
        Me.dMinutt6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt6.Location = CType(resources.GetObject("dMinutt6.Location"), System.Drawing.PointF)
        Me.dMinutt6.Name = "dMinutt6"
        Me.dMinutt6.OutputFormat = Nothing
        Me.dMinutt6.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt6.Text = Nothing
        'dMinutt7
        Me.dMinutt7.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt7.DistinctField = Nothing
        Me.dMinutt7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt7.Location = CType(resources.GetObject("dMinutt7.Location"), System.Drawing.PointF)
        Me.dMinutt7.Name = "dMinutt7"
        Me.dMinutt7.OutputFormat = Nothing
        Me.dMinutt7.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt7.Text = Nothing
        'dMinutt8
        Me.dMinutt8.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt8.DistinctField = Nothing
        Me.dMinutt8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt8.Location = CType(resources.GetObject("dMinutt8.Location"), System.Drawing.PointF)
        Me.dMinutt8.Name = "dMinutt8"
        Me.dMinutt8.OutputFormat = Nothing
        Me.dMinutt8.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt8.Text = Nothing
        'dMinutt9
        Me.dMinutt9.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt9.DistinctField = Nothing
        Me.dMinutt9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt9.Location = CType(resources.GetObject("dMinutt9.Location"), System.Drawing.PointF)
        Me.dMinutt9.Name = "dMinutt9"
        Me.dMinutt9.OutputFormat = Nothing
        Me.dMinutt9.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt9.Text = Nothing
        'dMinutt10
        Me.dMinutt10.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt10.DistinctField = Nothing
        Me.dMinutt10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt10.Location = CType(resources.GetObject("dMinutt10.Location"), System.Drawing.PointF)
        Me.dMinutt10.Name = "dMinutt10"
        Me.dMinutt10.OutputFormat = Nothing
        Me.dMinutt10.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt10.Text = Nothing
        'dMinutt11
        Me.dMinutt11.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dMinutt11.DistinctField = Nothing
        Me.dMinutt11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMinutt11.Location = CType(resources.GetObject("dMinutt11.Location"), System.Drawing.PointF)
        Me.dMinutt11.Name = "dMinutt11"
        Me.dMinutt11.OutputFormat = Nothing
        Me.dMinutt11.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.dMinutt11.Text = Nothing
        'dBelop0
        Me.dBelop0.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop0.DistinctField = Nothing
        Me.dBelop0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop0.Location = CType(resources.GetObject("dBelop0.Location"), System.Drawing.PointF)
        Me.dBelop0.Name = "dBelop0"
        Me.dBelop0.OutputFormat = Nothing
        Me.dBelop0.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop0.Text = Nothing
        'dFK1_0
        Me.dFK1_0.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_0.DistinctField = Nothing
        Me.dFK1_0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_0.Location = CType(resources.GetObject("dFK1_0.Location"), System.Drawing.PointF)
        Me.dFK1_0.Name = "dFK1_0"
        Me.dFK1_0.OutputFormat = Nothing
        Me.dFK1_0.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_0.Text = Nothing
        'dFK2_0
        Me.dFK2_0.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_0.DistinctField = Nothing
        Me.dFK2_0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_0.Location = CType(resources.GetObject("dFK2_0.Location"), System.Drawing.PointF)
        Me.dFK2_0.Name = "dFK2_0"
        Me.dFK2_0.OutputFormat = Nothing
        Me.dFK2_0.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_0.Text = Nothing
        'dBelop1
        Me.dBelop1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop1.DistinctField = Nothing
        Me.dBelop1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop1.Location = CType(resources.GetObject("dBelop1.Location"), System.Drawing.PointF)
        Me.dBelop1.Name = "dBelop1"
        Me.dBelop1.OutputFormat = Nothing
        Me.dBelop1.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop1.Text = Nothing
        'dBelop2
        Me.dBelop2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop2.DistinctField = Nothing
        Me.dBelop2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop2.Location = CType(resources.GetObject("dBelop2.Location"), System.Drawing.PointF)
        Me.dBelop2.Name = "dBelop2"
        Me.dBelop2.OutputFormat = Nothing
        Me.dBelop2.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop2.Text = Nothing
        'dBelop3
        Me.dBelop3.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop3.DistinctField = Nothing
        Me.dBelop3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop3.Location = CType(resources.GetObject("dBelop3.Location"), System.Drawing.PointF)
        Me.dBelop3.Name = "dBelop3"
        Me.dBelop3.OutputFormat = Nothing
        Me.dBelop3.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop3.Text = Nothing
        'dBelop4
        Me.dBelop4.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop4.DistinctField = Nothing
        Me.dBelop4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop4.Location = CType(resources.GetObject("dBelop4.Location"), System.Drawing.PointF)
        Me.dBelop4.Name = "dBelop4"
        Me.dBelop4.OutputFormat = Nothing
        Me.dBelop4.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop4.Text = Nothing
        'dBelop5
        Me.dBelop5.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop5.DistinctField = Nothing
        Me.dBelop5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop5.Location = CType(resources.GetObject("dBelop5.Location"), System.Drawing.PointF)
        Me.dBelop5.Name = "dBelop5"
        Me.dBelop5.OutputFormat = Nothing
        Me.dBelop5.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop5.Text = Nothing
        'dBelop6
        Me.dBelop6.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop6.DistinctField = Nothing
        Me.dBelop6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop6.Location = CType(resources.GetObject("dBelop6.Location"), System.Drawing.PointF)
        Me.dBelop6.Name = "dBelop6"
        Me.dBelop6.OutputFormat = Nothing
        Me.dBelop6.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop6.Text = Nothing
        'dBelop7
        Me.dBelop7.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop7.DistinctField = Nothing
        Me.dBelop7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop7.Location = CType(resources.GetObject("dBelop7.Location"), System.Drawing.PointF)
        Me.dBelop7.Name = "dBelop7"
        Me.dBelop7.OutputFormat = Nothing
        Me.dBelop7.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop7.Text = Nothing
        'dBelop8
        Me.dBelop8.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop8.DistinctField = Nothing
        Me.dBelop8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop8.Location = CType(resources.GetObject("dBelop8.Location"), System.Drawing.PointF)
        Me.dBelop8.Name = "dBelop8"
        Me.dBelop8.OutputFormat = Nothing
        Me.dBelop8.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop8.Text = Nothing
        'dBelop9
        Me.dBelop9.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop9.DistinctField = Nothing
        Me.dBelop9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop9.Location = CType(resources.GetObject("dBelop9.Location"), System.Drawing.PointF)
        Me.dBelop9.Name = "dBelop9"
        Me.dBelop9.OutputFormat = Nothing
        Me.dBelop9.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop9.Text = Nothing
        'dBelop10
        Me.dBelop10.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop10.DistinctField = Nothing
        Me.dBelop10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop10.Location = CType(resources.GetObject("dBelop10.Location"), System.Drawing.PointF)
        Me.dBelop10.Name = "dBelop10"
        Me.dBelop10.OutputFormat = Nothing
        Me.dBelop10.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop10.Text = Nothing
        'dBelop11
        Me.dBelop11.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dBelop11.DistinctField = Nothing
        Me.dBelop11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dBelop11.Location = CType(resources.GetObject("dBelop11.Location"), System.Drawing.PointF)
        Me.dBelop11.Name = "dBelop11"
        Me.dBelop11.OutputFormat = Nothing
        Me.dBelop11.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dBelop11.Text = Nothing
        'dFK1_1
        Me.dFK1_1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_1.DistinctField = Nothing
        Me.dFK1_1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_1.Location = CType(resources.GetObject("dFK1_1.Location"), System.Drawing.PointF)
        Me.dFK1_1.Name = "dFK1_1"
        Me.dFK1_1.OutputFormat = Nothing
        Me.dFK1_1.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_1.Text = Nothing
        'dFK1_2
        Me.dFK1_2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_2.DistinctField = Nothing
        Me.dFK1_2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_2.Location = CType(resources.GetObject("dFK1_2.Location"), System.Drawing.PointF)
        Me.dFK1_2.Name = "dFK1_2"
        Me.dFK1_2.OutputFormat = Nothing
        Me.dFK1_2.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_2.Text = Nothing
        'dFK1_3
        Me.dFK1_3.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_3.DistinctField = Nothing
        Me.dFK1_3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_3.Location = CType(resources.GetObject("dFK1_3.Location"), System.Drawing.PointF)
        Me.dFK1_3.Name = "dFK1_3"
        Me.dFK1_3.OutputFormat = Nothing
        Me.dFK1_3.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_3.Text = Nothing
        'dFK1_4
        Me.dFK1_4.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_4.DistinctField = Nothing
        Me.dFK1_4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_4.Location = CType(resources.GetObject("dFK1_4.Location"), System.Drawing.PointF)
        Me.dFK1_4.Name = "dFK1_4"
        Me.dFK1_4.OutputFormat = Nothing
        Me.dFK1_4.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_4.Text = Nothing
        'dFK1_5
        Me.dFK1_5.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_5.DistinctField = Nothing
        Me.dFK1_5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_5.Location = CType(resources.GetObject("dFK1_5.Location"), System.Drawing.PointF)
        Me.dFK1_5.Name = "dFK1_5"
        Me.dFK1_5.OutputFormat = Nothing
        Me.dFK1_5.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_5.Text = Nothing
        'dFK1_6
        Me.dFK1_6.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_6.DistinctField = Nothing
        Me.dFK1_6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_6.Location = CType(resources.GetObject("dFK1_6.Location"), System.Drawing.PointF)
        Me.dFK1_6.Name = "dFK1_6"
        Me.dFK1_6.OutputFormat = Nothing
        Me.dFK1_6.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_6.Text = Nothing
        'dFK1_7
        Me.dFK1_7.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_7.DistinctField = Nothing
        Me.dFK1_7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_7.Location = CType(resources.GetObject("dFK1_7.Location"), System.Drawing.PointF)
        Me.dFK1_7.Name = "dFK1_7"
        Me.dFK1_7.OutputFormat = Nothing
        Me.dFK1_7.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_7.Text = Nothing
        'dFK1_8
        Me.dFK1_8.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_8.DistinctField = Nothing
        Me.dFK1_8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_8.Location = CType(resources.GetObject("dFK1_8.Location"), System.Drawing.PointF)
        Me.dFK1_8.Name = "dFK1_8"
        Me.dFK1_8.OutputFormat = Nothing
        Me.dFK1_8.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_8.Text = Nothing
        'dFK1_9
        Me.dFK1_9.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_9.DistinctField = Nothing
        Me.dFK1_9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_9.Location = CType(resources.GetObject("dFK1_9.Location"), System.Drawing.PointF)
        Me.dFK1_9.Name = "dFK1_9"
        Me.dFK1_9.OutputFormat = Nothing
        Me.dFK1_9.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_9.Text = Nothing
        'dFK1_10
        Me.dFK1_10.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_10.DistinctField = Nothing
        Me.dFK1_10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_10.Location = CType(resources.GetObject("dFK1_10.Location"), System.Drawing.PointF)
        Me.dFK1_10.Name = "dFK1_10"
        Me.dFK1_10.OutputFormat = Nothing
        Me.dFK1_10.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_10.Text = Nothing
        'dFK1_11
        Me.dFK1_11.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK1_11.DistinctField = Nothing
        Me.dFK1_11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK1_11.Location = CType(resources.GetObject("dFK1_11.Location"), System.Drawing.PointF)
        Me.dFK1_11.Name = "dFK1_11"
        Me.dFK1_11.OutputFormat = Nothing
        Me.dFK1_11.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK1_11.Text = Nothing
        'dFK2_1
        Me.dFK2_1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_1.DistinctField = Nothing
        Me.dFK2_1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_1.Location = CType(resources.GetObject("dFK2_1.Location"), System.Drawing.PointF)
        Me.dFK2_1.Name = "dFK2_1"
        Me.dFK2_1.OutputFormat = Nothing
        Me.dFK2_1.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_1.Text = Nothing
        'dFK2_2
        Me.dFK2_2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_2.DistinctField = Nothing
        Me.dFK2_2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_2.Location = CType(resources.GetObject("dFK2_2.Location"), System.Drawing.PointF)
        Me.dFK2_2.Name = "dFK2_2"
        Me.dFK2_2.OutputFormat = Nothing
        Me.dFK2_2.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_2.Text = Nothing
        'dFK2_3
        Me.dFK2_3.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_3.DistinctField = Nothing
        Me.dFK2_3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_3.Location = CType(resources.GetObject("dFK2_3.Location"), System.Drawing.PointF)
        Me.dFK2_3.Name = "dFK2_3"
        Me.dFK2_3.OutputFormat = Nothing
        Me.dFK2_3.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_3.Text = Nothing
        'dFK2_4
        Me.dFK2_4.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_4.DistinctField = Nothing
        Me.dFK2_4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_4.Location = CType(resources.GetObject("dFK2_4.Location"), System.Drawing.PointF)
        Me.dFK2_4.Name = "dFK2_4"
        Me.dFK2_4.OutputFormat = Nothing
        Me.dFK2_4.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_4.Text = Nothing
        'dFK2_5
        Me.dFK2_5.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_5.DistinctField = Nothing
        Me.dFK2_5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_5.Location = CType(resources.GetObject("dFK2_5.Location"), System.Drawing.PointF)
        Me.dFK2_5.Name = "dFK2_5"
        Me.dFK2_5.OutputFormat = Nothing
        Me.dFK2_5.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_5.Text = Nothing
        'dFK2_6
        Me.dFK2_6.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_6.DistinctField = Nothing
        Me.dFK2_6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_6.Location = CType(resources.GetObject("dFK2_6.Location"), System.Drawing.PointF)
        Me.dFK2_6.Name = "dFK2_6"
        Me.dFK2_6.OutputFormat = Nothing
        Me.dFK2_6.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_6.Text = Nothing
        'dFK2_7
        Me.dFK2_7.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_7.DistinctField = Nothing
        Me.dFK2_7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_7.Location = CType(resources.GetObject("dFK2_7.Location"), System.Drawing.PointF)
        Me.dFK2_7.Name = "dFK2_7"
        Me.dFK2_7.OutputFormat = Nothing
        Me.dFK2_7.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_7.Text = Nothing
        'dFK2_8
        Me.dFK2_8.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_8.DistinctField = Nothing
        Me.dFK2_8.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_8.Location = CType(resources.GetObject("dFK2_8.Location"), System.Drawing.PointF)
        Me.dFK2_8.Name = "dFK2_8"
        Me.dFK2_8.OutputFormat = Nothing
        Me.dFK2_8.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_8.Text = Nothing
        'dFK2_9
        Me.dFK2_9.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_9.DistinctField = Nothing
        Me.dFK2_9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_9.Location = CType(resources.GetObject("dFK2_9.Location"), System.Drawing.PointF)
        Me.dFK2_9.Name = "dFK2_9"
        Me.dFK2_9.OutputFormat = Nothing
        Me.dFK2_9.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_9.Text = Nothing
        'dFK2_10
        Me.dFK2_10.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_10.DistinctField = Nothing
        Me.dFK2_10.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_10.Location = CType(resources.GetObject("dFK2_10.Location"), System.Drawing.PointF)
        Me.dFK2_10.Name = "dFK2_10"
        Me.dFK2_10.OutputFormat = Nothing
        Me.dFK2_10.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_10.Text = Nothing
        'dFK2_11
        Me.dFK2_11.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.dFK2_11.DistinctField = Nothing
        Me.dFK2_11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dFK2_11.Location = CType(resources.GetObject("dFK2_11.Location"), System.Drawing.PointF)
        Me.dFK2_11.Name = "dFK2_11"
        Me.dFK2_11.OutputFormat = Nothing
        Me.dFK2_11.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.dFK2_11.Text = Nothing
        'p_0
        Me.p_0.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.p_0.CanGrow = False
        Me.p_0.DistinctField = Nothing
        Me.p_0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.p_0.Location = CType(resources.GetObject("p_0.Location"), System.Drawing.PointF)
        Me.p_0.Name = "p_0"
        Me.p_0.OutputFormat = Nothing
        Me.p_0.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.p_0.Text = Nothing
        'p_1
        Me.p_1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.p_1.CanGrow = False
        Me.p_1.DistinctField = Nothing
        Me.p_1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.p_1.Location = CType(resources.GetObject("p_1.Location"), System.Drawing.PointF)
        Me.p_1.Name = "p_1"
        Me.p_1.OutputFormat = Nothing
        Me.p_1.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.p_1.Text = Nothing
        'p_2
        Me.p_2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.p_2.CanGrow = False
        Me.p_2.DistinctField = Nothing
        Me.p_2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.p_2.Location = CType(resources.GetObject("p_2.Location"), System.Drawing.PointF)
        Me.p_2.Name = "p_2"
        Me.p_2.OutputFormat = Nothing
        Me.p_2.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.p_2.Text = Nothing
        'p_3
        Me.p_3.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.p_3.CanGrow = False
        Me.p_3.DistinctField = Nothing
        Me.p_3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.p_3.Location = CType(resources.GetObject("p_3.Location"), System.Drawing.PointF)
        Me.p_3.Name = "p_3"
        Me.p_3.OutputFormat = Nothing
        Me.p_3.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.p_3.Text = Nothing
        'FK1_0
        Me.FK1_0.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.FK1_0.CanGrow = False
        Me.FK1_0.DistinctField = Nothing
        Me.FK1_0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.FK1_0.Location = CType(resources.GetObject("FK1_0.Location"), System.Drawing.PointF)
        Me.FK1_0.Name = "FK1_0"
        Me.FK1_0.OutputFormat = Nothing
        Me.FK1_0.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.FK1_0.Text = Nothing
        'FK2_0
        Me.FK2_0.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.FK2_0.CanGrow = False
        Me.FK2_0.DistinctField = Nothing
        Me.FK2_0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.FK2_0.Location = CType(resources.GetObject("FK2_0.Location"), System.Drawing.PointF)
        Me.FK2_0.Name = "FK2_0"
        Me.FK2_0.OutputFormat = Nothing
        Me.FK2_0.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.FK2_0.Text = Nothing
        'FK2_1
        Me.FK2_1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.FK2_1.CanGrow = False
        Me.FK2_1.DistinctField = Nothing
        Me.FK2_1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.FK2_1.Location = CType(resources.GetObject("FK2_1.Location"), System.Drawing.PointF)
        Me.FK2_1.Name = "FK2_1"
        Me.FK2_1.OutputFormat = Nothing
        Me.FK2_1.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.FK2_1.Text = Nothing
        'FK2_2
        Me.FK2_2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.FK2_2.CanGrow = False
        Me.FK2_2.DistinctField = Nothing
        Me.FK2_2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.FK2_2.Location = CType(resources.GetObject("FK2_2.Location"), System.Drawing.PointF)
        Me.FK2_2.Name = "FK2_2"
        Me.FK2_2.OutputFormat = Nothing
        Me.FK2_2.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.FK2_2.Text = Nothing
        'FK2_3
        Me.FK2_3.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.FK2_3.CanGrow = False
        Me.FK2_3.DistinctField = Nothing
        Me.FK2_3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.FK2_3.Location = CType(resources.GetObject("FK2_3.Location"), System.Drawing.PointF)
        Me.FK2_3.Name = "FK2_3"
        Me.FK2_3.OutputFormat = Nothing
        Me.FK2_3.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.FK2_3.Text = Nothing
        'FK2_4
        Me.FK2_4.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.FK2_4.CanGrow = False
        Me.FK2_4.DistinctField = Nothing
        Me.FK2_4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.FK2_4.Location = CType(resources.GetObject("FK2_4.Location"), System.Drawing.PointF)
        Me.FK2_4.Name = "FK2_4"
        Me.FK2_4.OutputFormat = Nothing
        Me.FK2_4.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.FK2_4.Text = Nothing
        'dMemo
        Me.dMemo.CanGrow = False
        Me.dMemo.DistinctField = Nothing
        Me.dMemo.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dMemo.Location = CType(resources.GetObject("dMemo.Location"), System.Drawing.PointF)
        Me.dMemo.Name = "dMemo"
        Me.dMemo.OutputFormat = Nothing
        Me.dMemo.Size = New System.Drawing.SizeF(2.8125!, 1.25!)
        Me.dMemo.Text = Nothing
        'FNr
        Me.FNr.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.FNr.DistinctField = Nothing
        Me.FNr.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.FNr.Location = CType(resources.GetObject("FNr.Location"), System.Drawing.PointF)
        Me.FNr.Name = "FNr"
        Me.FNr.OutputFormat = Nothing
        Me.FNr.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.FNr.Text = Nothing
        'AbEnd
        Me.AbEnd.DistinctField = Nothing
        Me.AbEnd.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.AbEnd.Location = CType(resources.GetObject("AbEnd.Location"), System.Drawing.PointF)
        Me.AbEnd.Name = "AbEnd"
        Me.AbEnd.OutputFormat = Nothing
        Me.AbEnd.Size = New System.Drawing.SizeF(1.1875!, 0.1875!)
        Me.AbEnd.Text = Nothing
        'txtLAF
        Me.txtLAF.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtLAF.DistinctField = Nothing
        Me.txtLAF.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtLAF.Location = CType(resources.GetObject("txtLAF.Location"), System.Drawing.PointF)
        Me.txtLAF.Name = "txtLAF"
        Me.txtLAF.OutputFormat = Nothing
        Me.txtLAF.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.txtLAF.Text = Nothing
        'txtLSP
        Me.txtLSP.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtLSP.DistinctField = Nothing
        Me.txtLSP.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtLSP.Location = CType(resources.GetObject("txtLSP.Location"), System.Drawing.PointF)
        Me.txtLSP.Name = "txtLSP"
        Me.txtLSP.OutputFormat = Nothing
        Me.txtLSP.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.txtLSP.Text = Nothing
        'txtHogKostnadsskydd
        Me.txtHogKostnadsskydd.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtHogKostnadsskydd.DistinctField = Nothing
        Me.txtHogKostnadsskydd.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtHogKostnadsskydd.Location = CType(resources.GetObject("txtHogKostnadsskydd.Location"), System.Drawing.PointF)
        Me.txtHogKostnadsskydd.Name = "txtHogKostnadsskydd"
        Me.txtHogKostnadsskydd.OutputFormat = Nothing
        Me.txtHogKostnadsskydd.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.txtHogKostnadsskydd.Text = Nothing
        'txtFHP
        Me.txtFHP.DistinctField = Nothing
        Me.txtFHP.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtFHP.Location = CType(resources.GetObject("txtFHP.Location"), System.Drawing.PointF)
        Me.txtFHP.Name = "txtFHP"
        Me.txtFHP.OutputFormat = Nothing
        Me.txtFHP.Size = New System.Drawing.SizeF(1.1875!, 0.1875!)
        Me.txtFHP.Text = Nothing
        'txtLevNo
        Me.txtLevNo.DistinctField = Nothing
        Me.txtLevNo.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtLevNo.Location = CType(resources.GetObject("txtLevNo.Location"), System.Drawing.PointF)
        Me.txtLevNo.Name = "txtLevNo"
        Me.txtLevNo.OutputFormat = Nothing
        Me.txtLevNo.Size = New System.Drawing.SizeF(0.9270833!, 0.1875!)
        Me.txtLevNo.Text = Nothing
        'txtClinicNo
        Me.txtClinicNo.DistinctField = Nothing
        Me.txtClinicNo.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtClinicNo.Location = CType(resources.GetObject("txtClinicNo.Location"), System.Drawing.PointF)
        Me.txtClinicNo.Name = "txtClinicNo"
        Me.txtClinicNo.OutputFormat = Nothing
        Me.txtClinicNo.Size = New System.Drawing.SizeF(1.111111!, 0.1875!)
        Me.txtClinicNo.Text = Nothing
        'PageHeader
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        'PageFooter
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        'rptTVR99
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.35625!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.197917!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-wei" & _
                    "ght: normal; font-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-sty" & _
                    "le: italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.tNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tAdr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tSted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BehandlandeTL_HY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pPersNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pFKLand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FSkatt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tFSkattText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ForProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Par9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Konven, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EUESS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Till, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pRem_text, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Behl_Start, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Behl_Stopp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ABStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SummaAvdrKarens, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SenasteReknDatum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKode11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBesk11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTann11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFylling11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMinutt11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBelop11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK1_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dFK2_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FK1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FK2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FK2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FK2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FK2_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FK2_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AbEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLAF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLSP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHogKostnadsskydd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFHP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLevNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtClinicNo, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
