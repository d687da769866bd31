' Declares, as part of a form class deriving from frmBase, the picture boxes, labels, check box
' and combo boxes it uses. Option Strict Off allows implicit narrowing conversions and late
' binding throughout this file.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.Utilities
Imports OPUS.Odontogram
Imports OPUS.Components.ComponentValidator
Imports OPUS.PatientData.Patient
Imports OPUS.PatientData.Benefit
Imports OPUS.PatientData.PatientRegisters
Imports OPUS.Maintenance
Imports OPUS.Maintenance.Tannlanradex
Imports OPUS.Maintenance.Tannlanradex.TannlanradexOrdninger
Imports OPUS.Maintenance.Tannlanradex.TannlanradexClass
Imports OPUS.Maintenance.Forsikring
Imports OPUS.GalbemexLink
Imports OPUS.Helfo
Imports ActiveReports

Partial Friend Class frmTannlanradex
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Each picture box is declared WithEvents, so any method of the class can handle its events
    ''' through a Handles clause. Friend limits access to the assembly.
    ''' </summary>
    Friend WithEvents InfoKost As OPUS.UI.General.OpusPictureBox
    Friend WithEvents InfoFluor As OPUS.UI.General.OpusPictureBox
    Friend WithEvents InfoGeneral As OPUS.UI.General.OpusPictureBox
    Friend WithEvents InfoTechnical As OPUS.UI.General.OpusPictureBox
    Friend WithEvents InfoParodontitis As OPUS.UI.General.OpusPictureBox
    Friend WithEvents InfoCaries As OPUS.UI.General.OpusPictureBox
    Friend WithEvents InfoAbRisk As OPUS.UI.General.OpusPictureBox

    ''' <summary>
    ''' The labels come in txt/lbl pairs sharing a suffix. Public reaches no further than Friend
    ''' here, since the enclosing class is itself Friend.
    ''' </summary>
    Public WithEvents txtFluorineCoatingTreatment As OPUS.UI.General.OpusLabel
    Public WithEvents lblFluorineCoatingTreatment As OPUS.UI.General.OpusLabel
    Public WithEvents txtFissureSealingTooth As OPUS.UI.General.OpusLabel
    Public WithEvents lblFissureSealingTooth As OPUS.UI.General.OpusLabel
    Public WithEvents txtFissureSealingSurface As OPUS.UI.General.OpusLabel
    Public WithEvents lblFissureSealingSurface As OPUS.UI.General.OpusLabel
    Public WithEvents txtDTD2 As OPUS.UI.General.OpusLabel
    Public WithEvents txtDTD1 As OPUS.UI.General.OpusLabel
    Public WithEvents lblDTD2 As OPUS.UI.General.OpusLabel
    Public WithEvents lblDTD1 As OPUS.UI.General.OpusLabel
    ''' <summary>
    ''' Unlike the labels around it, this check box holds a checked state that the class can read or
    ''' set.
    ''' </summary>
    Public WithEvents chkReferralFromHealthCenter As OPUS.UI.General.OpusCheckBox

    ''' <summary>
    ''' Each of the three groups below joins a label, a combo box and a picture box under one shared
    ''' suffix.
    ''' </summary>
    Friend WithEvents InfoChewingAbility As OPUS.UI.General.OpusPictureBox
    Public WithEvents cboChewingAbility As OPUS.UI.General.OpusComboBox
    Public WithEvents lblChewingAbility As OPUS.UI.General.OpusLabel
    Public WithEvents lblSelfPerceivedOralHealth As OPUS.UI.General.OpusLabel
    Friend WithEvents InfoSelfPerceivedOralHealth As OPUS.UI.General.OpusPictureBox
    Public WithEvents cboSelfPerceivedOralHealth As OPUS.UI.General.OpusComboBox
    Public WithEvents lblTMDS As OPUS.UI.General.OpusLabel
    Friend WithEvents InfoTMDS As OPUS.UI.General.OpusPictureBox
    Public WithEvents cboTMDS As OPUS.UI.General.OpusComboBox
End Class
