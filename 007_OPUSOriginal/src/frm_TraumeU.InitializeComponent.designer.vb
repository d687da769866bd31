Partial Friend Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Timer1 = New System.Windows.Forms.Timer(components)
        Me.cmdPrint = New OPUS.UI.GENERAL.OpusButton()
        Me.cmdClose = New OPUS.UI.GENERAL.OpusButton()
        Me.cmdOK = New OPUS.UI.GENERAL.OpusButton()
        Me._Frame_7 = New OPUS.UI.GENERAL.OpusGroupBox()
        Me._Sensibilitet_47 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_46 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_45 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_44 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_43 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_42 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_47 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_46 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_45 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_44 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_43 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_42 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_47 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_46 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_45 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_44 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_43 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_42 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_47 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_46 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_45 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_44 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_43 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_42 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_47 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_46 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_45 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_44 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_43 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_42 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_47 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_46 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_45 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_44 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_43 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_42 = New OPUS.UI.GENERAL.OpusTextBox()
        Me.cboDato7 = New OPUS.UI.GENERAL.OpusDateTimePicker()
        Me._txtRontgen_7 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Frame_6 = New OPUS.UI.GENERAL.OpusGroupBox()
        Me._Sensibilitet_41 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_40 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_39 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_38 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_37 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_36 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_41 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_40 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_39 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_38 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_37 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_36 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_41 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_40 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_39 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_38 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_37 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_36 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_41 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_40 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_39 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_38 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_37 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_36 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_41 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_40 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_39 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_38 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_37 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_36 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_41 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_40 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_39 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_38 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_37 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_36 = New OPUS.UI.GENERAL.OpusTextBox()
        Me.cboDato6 = New OPUS.UI.GENERAL.OpusDateTimePicker()
        Me._txtRontgen_6 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Frame_5 = New OPUS.UI.GENERAL.OpusGroupBox()
        Me._Sensibilitet_35 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_34 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_33 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_32 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_31 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_30 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_35 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_34 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_33 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_32 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_31 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_30 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_35 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_34 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_33 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_32 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_31 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_30 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_35 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_34 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_33 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_32 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_31 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_30 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_35 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_34 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_33 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_32 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_31 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_30 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_35 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_34 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_33 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_32 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_31 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_30 = New OPUS.UI.GENERAL.OpusTextBox()
        Me.cboDato5 = New OPUS.UI.GENERAL.OpusDateTimePicker()
        Me._txtRontgen_5 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Frame_4 = New OPUS.UI.GENERAL.OpusGroupBox()
        Me._Sensibilitet_29 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_28 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_27 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_26 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_25 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_24 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_29 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_28 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_27 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_26 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_25 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_24 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_29 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_28 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_27 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_26 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_25 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_24 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_29 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_28 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_27 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_26 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_25 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_24 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_29 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_28 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_27 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_26 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_25 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_24 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_29 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_28 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_27 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_26 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_25 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_24 = New OPUS.UI.GENERAL.OpusTextBox()
        Me.cboDato4 = New OPUS.UI.GENERAL.OpusDateTimePicker()
        Me._txtRontgen_4 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Frame_3 = New OPUS.UI.GENERAL.OpusGroupBox()
        Me._Sensibilitet_23 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_22 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_21 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_20 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_19 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_18 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_23 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_22 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_21 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_20 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_19 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_18 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_23 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_22 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_21 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_20 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_19 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_18 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_23 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_22 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_21 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_20 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_19 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_18 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_23 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_22 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_21 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_20 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_19 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_18 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_23 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_22 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_21 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_20 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_19 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_18 = New OPUS.UI.GENERAL.OpusTextBox()
        Me.cboDato3 = New OPUS.UI.GENERAL.OpusDateTimePicker()
        Me._txtRontgen_3 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Frame_2 = New OPUS.UI.GENERAL.OpusGroupBox()
        Me._Sensibilitet_17 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_16 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_15 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_14 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_13 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_12 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_17 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_16 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_15 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_14 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_13 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_12 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_17 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_16 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_15 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_14 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_13 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_12 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_17 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_16 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_15 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_14 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_13 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_12 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_17 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_16 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_15 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_14 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_13 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_12 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_17 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_16 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_15 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_14 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_13 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_12 = New OPUS.UI.GENERAL.OpusTextBox()
        Me.cboDato2 = New OPUS.UI.GENERAL.OpusDateTimePicker()
        Me._txtRontgen_2 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Frame_1 = New OPUS.UI.GENERAL.OpusGroupBox()
        Me._Sensibilitet_11 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_10 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_9 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_8 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_7 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_6 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_11 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_10 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_9 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_8 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_7 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_6 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_11 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_10 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_9 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_8 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_7 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_6 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_11 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_10 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_9 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_8 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_7 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_6 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_11 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_10 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_9 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_8 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_7 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_6 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_11 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_10 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_9 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_8 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_7 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_6 = New OPUS.UI.GENERAL.OpusTextBox()
        Me.cboDato1 = New OPUS.UI.GENERAL.OpusDateTimePicker()
        Me._txtRontgen_1 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Frame_0 = New OPUS.UI.GENERAL.OpusGroupBox()
        Me._Tann_0 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_1 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_2 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_3 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_4 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Tann_5 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_0 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_1 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_2 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_3 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_4 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Lukasjon_5 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_0 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_1 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_2 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_3 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_4 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sublukasjon_5 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_0 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_1 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_2 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_3 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_4 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Perkusjon_5 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_0 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_1 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_2 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_3 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_4 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Farge_5 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_0 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_1 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_2 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_3 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_4 = New OPUS.UI.GENERAL.OpusTextBox()
        Me._Sensibilitet_5 = New OPUS.UI.GENERAL.OpusTextBox()
        Me.cboDato0 = New OPUS.UI.GENERAL.OpusDateTimePicker()
        Me._txtRontgen_0 = New OPUS.UI.GENERAL.OpusTextBox()
        Me.Frame1 = New OPUS.UI.GENERAL.OpusGroupBox()
        Me.chkYrkesSkade = New OPUS.UI.GENERAL.OpusCheckBox()
        Me.txtFSelskap = New OPUS.UI.GENERAL.OpusTextBox()
        Me.cboDato8 = New OPUS.UI.GENERAL.OpusDateTimePicker()
        Me.cboDato9 = New OPUS.UI.GENERAL.OpusDateTimePicker()
        Me.Label3 = New OPUS.UI.GENERAL.OpusLabel()
        Me.Label1 = New OPUS.UI.GENERAL.OpusLabel()
        Me.Label2 = New OPUS.UI.GENERAL.OpusLabel()
        Me.lblSideNr = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblRontgen_1 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblUndersok_1 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblFarge_1 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblPerkusjon_1 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblSublukasjon_1 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblLukasjon_1 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblTann_1 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblSensibilitet_1 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblRontgen_0 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblUndersok_0 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblFarge_0 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblPerkusjon_0 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblSublukasjon_0 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblLukasjon_0 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblTann_0 = New OPUS.UI.GENERAL.OpusLabel()
        Me._lblSensibilitet_0 = New OPUS.UI.GENERAL.OpusLabel()
        Me.Farge = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
        Me.Frame = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
        Me.Lukasjon = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
        Me.Perkusjon = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
        Me.Sensibilitet = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
        Me.Sublukasjon = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
        Me.Tann = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
        Me.lblFarge = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.lblLukasjon = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.lblPerkusjon = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.lblRontgen = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.lblSensibilitet = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.lblSublukasjon = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.lblTann = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.lblUndersok = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.txtRontgen = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
        Me.SideScroll = New System.Windows.Forms.HScrollBar()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Frame_7.SuspendLayout()
        Me._Frame_6.SuspendLayout()
        Me._Frame_5.SuspendLayout()
        Me._Frame_4.SuspendLayout()
        Me._Frame_3.SuspendLayout()
        Me._Frame_2.SuspendLayout()
        Me._Frame_1.SuspendLayout()
        Me._Frame_0.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.Farge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Frame, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lukasjon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Perkusjon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sensibilitet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sublukasjon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFarge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLukasjon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPerkusjon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRontgen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSensibilitet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSublukasjon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTann, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUndersok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRontgen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(475, 493)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 318
        Me.cmdPrint.Text = "&Utskrift"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(637, 493)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 317
        Me.cmdClose.Text = "&Avbryt"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(556, 493)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 316
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        '_Frame_7
        '
        Me._Frame_7.Controls.Add(Me._Sensibilitet_47)
        Me._Frame_7.Controls.Add(Me._Sensibilitet_46)
        Me._Frame_7.Controls.Add(Me._Sensibilitet_45)
        Me._Frame_7.Controls.Add(Me._Sensibilitet_44)
        Me._Frame_7.Controls.Add(Me._Sensibilitet_43)
        Me._Frame_7.Controls.Add(Me._Sensibilitet_42)
        Me._Frame_7.Controls.Add(Me._Farge_47)
        Me._Frame_7.Controls.Add(Me._Farge_46)
        Me._Frame_7.Controls.Add(Me._Farge_45)
        Me._Frame_7.Controls.Add(Me._Farge_44)
        Me._Frame_7.Controls.Add(Me._Farge_43)
        Me._Frame_7.Controls.Add(Me._Farge_42)
        Me._Frame_7.Controls.Add(Me._Perkusjon_47)
        Me._Frame_7.Controls.Add(Me._Perkusjon_46)
        Me._Frame_7.Controls.Add(Me._Perkusjon_45)
        Me._Frame_7.Controls.Add(Me._Perkusjon_44)
        Me._Frame_7.Controls.Add(Me._Perkusjon_43)
        Me._Frame_7.Controls.Add(Me._Perkusjon_42)
        Me._Frame_7.Controls.Add(Me._Sublukasjon_47)
        Me._Frame_7.Controls.Add(Me._Sublukasjon_46)
        Me._Frame_7.Controls.Add(Me._Sublukasjon_45)
        Me._Frame_7.Controls.Add(Me._Sublukasjon_44)
        Me._Frame_7.Controls.Add(Me._Sublukasjon_43)
        Me._Frame_7.Controls.Add(Me._Sublukasjon_42)
        Me._Frame_7.Controls.Add(Me._Lukasjon_47)
        Me._Frame_7.Controls.Add(Me._Lukasjon_46)
        Me._Frame_7.Controls.Add(Me._Lukasjon_45)
        Me._Frame_7.Controls.Add(Me._Lukasjon_44)
        Me._Frame_7.Controls.Add(Me._Lukasjon_43)
        Me._Frame_7.Controls.Add(Me._Lukasjon_42)
        Me._Frame_7.Controls.Add(Me._Tann_47)
        Me._Frame_7.Controls.Add(Me._Tann_46)
        Me._Frame_7.Controls.Add(Me._Tann_45)
        Me._Frame_7.Controls.Add(Me._Tann_44)
        Me._Frame_7.Controls.Add(Me._Tann_43)
        Me._Frame_7.Controls.Add(Me._Tann_42)
        Me._Frame_7.Controls.Add(Me.cboDato7)
        Me._Frame_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame.SetIndex(Me._Frame_7, CType(7, Short))
        Me._Frame_7.Location = New System.Drawing.Point(560, 224)
        Me._Frame_7.Name = "_Frame_7"
        Me._Frame_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame_7.Size = New System.Drawing.Size(153, 233)
        Me._Frame_7.TabIndex = 273
        Me._Frame_7.TabStop = False
        '
        '_Sensibilitet_47
        '
        Me._Sensibilitet_47.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_47, True)
        Me._Sensibilitet_47.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_47, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Sensibilitet_47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_47, CType(47, Short))
        Me._Sensibilitet_47.Location = New System.Drawing.Point(128, 160)
        Me._Sensibilitet_47.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_47, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_47, 0)
        Me._Sensibilitet_47.Name = "_Sensibilitet_47"
        Me._Sensibilitet_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_47.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_47.TabIndex = 310
        '
        '_Sensibilitet_46
        '
        Me._Sensibilitet_46.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_46, True)
        Me._Sensibilitet_46.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_46, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Sensibilitet_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_46, CType(46, Short))
        Me._Sensibilitet_46.Location = New System.Drawing.Point(104, 160)
        Me._Sensibilitet_46.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_46, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_46, 0)
        Me._Sensibilitet_46.Name = "_Sensibilitet_46"
        Me._Sensibilitet_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_46.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_46.TabIndex = 304
        '
        '_Sensibilitet_45
        '
        Me._Sensibilitet_45.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_45, True)
        Me._Sensibilitet_45.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_45, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Sensibilitet_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_45, CType(45, Short))
        Me._Sensibilitet_45.Location = New System.Drawing.Point(80, 160)
        Me._Sensibilitet_45.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_45, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_45, 0)
        Me._Sensibilitet_45.Name = "_Sensibilitet_45"
        Me._Sensibilitet_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_45.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_45.TabIndex = 298
        '
        '_Sensibilitet_44
        '
        Me._Sensibilitet_44.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_44, True)
        Me._Sensibilitet_44.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_44, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Sensibilitet_44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_44, CType(44, Short))
        Me._Sensibilitet_44.Location = New System.Drawing.Point(56, 160)
        Me._Sensibilitet_44.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_44, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_44, 0)
        Me._Sensibilitet_44.Name = "_Sensibilitet_44"
        Me._Sensibilitet_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_44.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_44.TabIndex = 292
        '
        '_Sensibilitet_43
        '
        Me._Sensibilitet_43.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_43, True)
        Me._Sensibilitet_43.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_43, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Sensibilitet_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_43, CType(43, Short))
        Me._Sensibilitet_43.Location = New System.Drawing.Point(32, 160)
        Me._Sensibilitet_43.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_43, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_43, 0)
        Me._Sensibilitet_43.Name = "_Sensibilitet_43"
        Me._Sensibilitet_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_43.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_43.TabIndex = 286
        '
        '_Sensibilitet_42
        '
        Me._Sensibilitet_42.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Sensibilitet_42, True)
        Me._Sensibilitet_42.BackColor = System.Drawing.SystemColors.Window
        Me._Sensibilitet_42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Sensibilitet_42, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Sensibilitet_42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Sensibilitet_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sensibilitet.SetIndex(Me._Sensibilitet_42, CType(42, Short))
        Me._Sensibilitet_42.Location = New System.Drawing.Point(8, 160)
        Me._Sensibilitet_42.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Sensibilitet_42, 0)
        Me.ErrorProvider.SetMinSize(Me._Sensibilitet_42, 0)
        Me._Sensibilitet_42.Name = "_Sensibilitet_42"
        Me._Sensibilitet_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Sensibilitet_42.Size = New System.Drawing.Size(24, 20)
        Me._Sensibilitet_42.TabIndex = 280
        '
        '_Farge_47
        '
        Me._Farge_47.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_47, True)
        Me._Farge_47.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_47, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Farge_47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_47, CType(47, Short))
        Me._Farge_47.Location = New System.Drawing.Point(128, 136)
        Me._Farge_47.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_47, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_47, 0)
        Me._Farge_47.Name = "_Farge_47"
        Me._Farge_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_47.Size = New System.Drawing.Size(24, 20)
        Me._Farge_47.TabIndex = 309
        '
        '_Farge_46
        '
        Me._Farge_46.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_46, True)
        Me._Farge_46.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_46, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Farge_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_46, CType(46, Short))
        Me._Farge_46.Location = New System.Drawing.Point(104, 136)
        Me._Farge_46.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_46, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_46, 0)
        Me._Farge_46.Name = "_Farge_46"
        Me._Farge_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_46.Size = New System.Drawing.Size(24, 20)
        Me._Farge_46.TabIndex = 303
        '
        '_Farge_45
        '
        Me._Farge_45.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_45, True)
        Me._Farge_45.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_45, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Farge_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_45, CType(45, Short))
        Me._Farge_45.Location = New System.Drawing.Point(80, 136)
        Me._Farge_45.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_45, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_45, 0)
        Me._Farge_45.Name = "_Farge_45"
        Me._Farge_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_45.Size = New System.Drawing.Size(24, 20)
        Me._Farge_45.TabIndex = 297
        '
        '_Farge_44
        '
        Me._Farge_44.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_44, True)
        Me._Farge_44.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_44, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Farge_44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_44, CType(44, Short))
        Me._Farge_44.Location = New System.Drawing.Point(56, 136)
        Me._Farge_44.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_44, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_44, 0)
        Me._Farge_44.Name = "_Farge_44"
        Me._Farge_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_44.Size = New System.Drawing.Size(24, 20)
        Me._Farge_44.TabIndex = 291
        '
        '_Farge_43
        '
        Me._Farge_43.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_43, True)
        Me._Farge_43.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_43, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Farge_43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_43, CType(43, Short))
        Me._Farge_43.Location = New System.Drawing.Point(32, 136)
        Me._Farge_43.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_43, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_43, 0)
        Me._Farge_43.Name = "_Farge_43"
        Me._Farge_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_43.Size = New System.Drawing.Size(24, 20)
        Me._Farge_43.TabIndex = 285
        '
        '_Farge_42
        '
        Me._Farge_42.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Farge_42, True)
        Me._Farge_42.BackColor = System.Drawing.SystemColors.Window
        Me._Farge_42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Farge_42, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Farge_42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Farge_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Farge.SetIndex(Me._Farge_42, CType(42, Short))
        Me._Farge_42.Location = New System.Drawing.Point(8, 136)
        Me._Farge_42.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Farge_42, 0)
        Me.ErrorProvider.SetMinSize(Me._Farge_42, 0)
        Me._Farge_42.Name = "_Farge_42"
        Me._Farge_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Farge_42.Size = New System.Drawing.Size(24, 20)
        Me._Farge_42.TabIndex = 279
        '
        '_Perkusjon_47
        '
        Me._Perkusjon_47.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_47, True)
        Me._Perkusjon_47.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_47, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Perkusjon_47.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_47, CType(47, Short))
        Me._Perkusjon_47.Location = New System.Drawing.Point(128, 112)
        Me._Perkusjon_47.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_47, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_47, 0)
        Me._Perkusjon_47.Name = "_Perkusjon_47"
        Me._Perkusjon_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_47.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_47.TabIndex = 308
        '
        '_Perkusjon_46
        '
        Me._Perkusjon_46.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_46, True)
        Me._Perkusjon_46.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_46, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Perkusjon_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_46, CType(46, Short))
        Me._Perkusjon_46.Location = New System.Drawing.Point(104, 112)
        Me._Perkusjon_46.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_46, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_46, 0)
        Me._Perkusjon_46.Name = "_Perkusjon_46"
        Me._Perkusjon_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Perkusjon_46.Size = New System.Drawing.Size(24, 20)
        Me._Perkusjon_46.TabIndex = 302
        '
        '_Perkusjon_45
        '
        Me._Perkusjon_45.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._Perkusjon_45, True)
        Me._Perkusjon_45.BackColor = System.Drawing.SystemColors.Window
        Me._Perkusjon_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._Perkusjon_45, OPUS.UI.GENERAL.FieldType.STRING_CONTROL)
        Me._Perkusjon_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Perkusjon_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Perkusjon.SetIndex(Me._Perkusjon_45, CType(45, Short))
        Me._Perkusjon_45.Location = New System.Drawing.Point(80, 112)
        Me._Perkusjon_45.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me._Perkusjon_45, 0)
        Me.ErrorProvider.SetMinSize(Me._Perkusjon_45, 0)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
        InitializeComponentPart9()
        InitializeComponentPart10()
        InitializeComponentPart11()
    End Sub
#End Region
End Class
