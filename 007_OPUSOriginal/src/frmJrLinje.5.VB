#Region "Imports"

Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports OPUS.BusinessLogic
Imports OPUS.Global
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic

#End Region

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase

#Region "Declarations"

    Public BID As Integer
    Public RID As Integer
    Private SattPrognose As Boolean
    Private bSaveMode As Boolean
    Private bCalculating As Boolean
    Private dblMaxRate As Double

    Public WithEvents cboDekning As System.Windows.Forms.ComboBox
    Public WithEvents chkTVR99 As System.Windows.Forms.CheckBox
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents txtPat As System.Windows.Forms.TextBox
    Public WithEvents txtDKSFU As System.Windows.Forms.TextBox
    Public WithEvents txtMoms As System.Windows.Forms.TextBox
    Public WithEvents Prognose As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtUtskTekst As System.Windows.Forms.TextBox
    Public WithEvents txtInternalCode As System.Windows.Forms.TextBox
    Public WithEvents tTekst As System.Windows.Forms.TextBox

#End Region

#Region "Methods"

#End Region

#Region "Event Handlers"


    Private Sub pbForhåndslagre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'Forhåndslagrer tekst til fritekstsjusketabellen
        If tTekst.Text <> "" Then
            Dim rstFSJUS As New ADODB.Recordset
            rstFSJUS.Open("Select Kode,Grp,RID,ICD10,TVR99,UtskTekst,Tekst,BID from JrPreDef where ID = -1", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            rstFSJUS.AddNew()
            rstFSJUS.Fields("kode").Value = GrpCode
            Select Case GrpMain
                Case "U", "P"
                    rstFSJUS.Fields("Grp").Value = 4
                Case "T"
                    rstFSJUS.Fields("Grp").Value = 3
                Case "D"
                    rstFSJUS.Fields("Grp").Value = 2
                    If TakstVerdiL.Text <> "" Then
                        rstFSJUS.Fields("ICD10").Value = TakstVerdiL.Text
                    End If
                Case "F"
                    rstFSJUS.Fields("Grp").Value = 1
            End Select
            If UpgradeSupport.OpusLang = 1 Then
                rstFSJUS.Fields("TVR99").Value = chkTVR99.CheckState
            End If

            Dim Utskr As String
            Utskr = txtUtskTekst.Text
            If Len(Utskr) > 300 Then
                Utskr = VB.Left(Utskr, 300)
            End If
            rstFSJUS.Fields("UtskTekst").Value = DataKonv.TilNull(Utskr, "")
            rstFSJUS.Fields("Tekst").Value = tTekst.Text
            rstFSJUS.Fields("BID").Value = 0
            If MainOpus.GlbSuperBin = True Then
                rstFSJUS.Fields("RID").Value = UpgradeSupport.pubCID
            End If
            rstFSJUS.Update()
            rstFSJUS.Close()
            rstFSJUS = Nothing
        Else
            OPUS.UI.General.UserMessage.ShowError(Me, UpgradeSupport.LoadResString(3226))
        End If
    End Sub




    Private Sub Prognose_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            If eventSender.Checked Then
                Prognose.GetIndex(eventSender)
                SattPrognose = True
            End If
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.Prognose_CheckedChanged")
        End Try

    End Sub

    Private Sub TakstVerdiL_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Select Case UpgradeSupport.OpusLang
                Case 0
                    Dim p As Boolean = GrpMain = "U" Or GrpMain = "P"
            End Select
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.TakstVerdiL_TextChanged")
        End Try
    End Sub


    Private Sub tBel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            If Not _canChangePrice Then
                OPUS.UI.General.UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangeAmount)
                OKPB.Focus()
            Else
                If tBel.Text <> "" Then
                    tBel.SelectionStart = 0
                    tBel.SelectionLength = Len(tBel.Text)
                End If
            End If
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.tBel_Enter")
        End Try
    End Sub


#End Region

#Region "Functions"

    Private Sub txtDiscount_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If txtMoms.Visible Then setMoms()
    End Sub

    Private Function AntallFlater() As Short
        Try
            Dim strH As String

            Dim i As Short
            If cboTn.Items.Count = 0 Then
                AntallFlater = 1
            Else
                strH = VB.Right(CType(cboTn.Items.Item(cboTn.SelectedIndex), frmJrLinje.comboItemMarkedTeeth).OldSurfaceString, 5)
                If VB.Left(strH, 1) = "2" Then i = i + 1
                If Mid(strH, 2, 1) = "2" Then i = i + 1
                If Mid(strH, 3, 1) = "2" Then i = i + 1
                If Mid(strH, 4, 1) = "2" Then i = i + 1
                If VB.Right(strH, 1) = "2" Then i = i + 1
                If i = 0 Then
                    AntallFlater = 1
                Else
                    If i = 5 Then
                        AntallFlater = 4
                    Else
                        AntallFlater = i
                    End If
                End If
            End If
        Catch exc As Exception
            ErrMod.VisErr(Me, exc, "frmJrLinje.AntallFlater")
        End Try
    End Function

#End Region

End Class
