Option Strict Off
Option Explicit On

Imports OPUS.Main
Imports Rallavik.AutoReader
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Public Class Journal
    Inherits UI.General.frmBase

    Public WithEvents lblBehForm As OPUS.UI.General.OpusLabel
    Public WithEvents txtSykdomslistepunkt As OPUS.UI.General.OpusTextBox
    Public WithEvents lblSykdomslistepunkt As OPUS.UI.General.OpusLabel


    ''' <summary>
    ''' Searches str_Renamed case-insensitively for X-ray markers and asks about each matching
    ''' update separately, so several questions can follow one another. GrpCode 24000 always asks,
    ''' and codes other than 25500, 29330 and 24000 ask nothing.
    ''' </summary>
    Private Sub SjekkOppdateringNorrador(ByVal str_Renamed As String, ByVal GrpCode As Short)
        Try
            Dim retVal As DialogResult

            Dim bWsNorradorUpdateWanted As Boolean = False
            Dim bDigitalNorradorUpdateWanted As Boolean = False
            Dim bOPGUpdateWanted As Boolean = False
            Dim bRikNorradorUpdateWanted As Boolean = False
            If GrpCode = 25500 Or GrpCode = 29330 Then
                ' Workers with KjOrt look for resource string 3512 and the others look for "BW".
                ' Both paths end in OppdaterBW, but each asks its own question. OPG is checked in
                ' both cases.
                If objWkr.KjOrt Then
                    If CShort(InStr(1, UCase(str_Renamed), LoadResString(3512), CompareMethod.Text)) > 0 Then
                        bWsNorradorUpdateWanted = True
                    End If
                Else
                    If CShort(InStr(1, UCase(str_Renamed), "BW", CompareMethod.Text)) > 0 Then
                        bDigitalNorradorUpdateWanted = True
                    End If
                End If
                If CShort(InStr(1, UCase(str_Renamed), "OPG", CompareMethod.Text)) >= 1 Then
                    bOPGUpdateWanted = True
                End If
            ElseIf GrpCode = 24000 Then
                bRikNorradorUpdateWanted = True
            End If
            If bDigitalNorradorUpdateWanted Or bWsNorradorUpdateWanted Or bOPGUpdateWanted Or bRikNorradorUpdateWanted Then
                If bDigitalNorradorUpdateWanted Then
                    retVal = UserMessage.ShowQuestion(Me, LoadResString(3196) & "?")
                    If retVal = DialogResult.Yes Then
                        objPas.OppdaterBW()
                    End If
                End If
                If bOPGUpdateWanted Then
                    retVal = UserMessage.ShowQuestion(Me, LoadResString(3197) & "?")
                    If retVal = DialogResult.Yes Then
                        objPas.OppdaterOPG()
                    End If
                End If
                If bWsNorradorUpdateWanted Then
                    retVal = UserMessage.ShowQuestion(Me, LoadResString(3244) & "?")
                    If retVal = DialogResult.Yes Then
                        objPas.OppdaterBW()
                    End If
                End If
                If bRikNorradorUpdateWanted Then
                    retVal = UserMessage.ShowQuestion(Me, LoadResString(3198) & "?")
                    If retVal = DialogResult.Yes Then
                        objPas.OppdaterSisteUS()
                    End If
                End If
            End If

        Catch ex As Exception
            HandleError(ex)
        End Try

    End Sub



    Private Sub cboRefusjon_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRefusjon.Enter
        ' With no selection, SelectedIndex is -1 and there is no item to read.
        If cboRefusjon.SelectedIndex <> -1 Then oldRefusjon = CShort(VB6.GetItemData(cboRefusjon, cboRefusjon.SelectedIndex)) 'BUG 3957
    End Sub

End Class
