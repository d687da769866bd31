Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.Kassa
Imports Rallavik.BusinessLogic
Imports System.Collections.Generic
Imports System.Linq
Imports OPUS.UI.General
Imports OPUS.Main
Imports OPUS.Global
Imports C1.Win.C1TrueDBGrid
Imports OPUS.Rome.Service
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frmOmsetn
	Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Builds a 15-character amount: 13 integer digits, then both decimals, with the sign folded
    ''' into the last decimal. Example: -12.34 gives "00000000000123t", and 12.34 gives
    ''' "000000000001234".
    ''' </summary>
    Private Function GetDevisAccountSumText(ByVal orgValue As Double) As String
        Dim s As String
        Dim chTemp As String
        Dim chLast As String

        Dim outValue As Double = orgValue
        If orgValue < 0 Then
            outValue = orgValue * -1
        End If

        chTemp = Format(outValue, "0.00")
        s = chTemp.Substring(0, chTemp.Length - 3)
        ' Keeps only the last 13 digits, so any higher digits are dropped.
        s = Microsoft.VisualBasic.Right(New String("0"c, 13) & s, 13) ' øker lengden til 13 siffer
        s = s & chTemp.Substring(chTemp.Length - 2, 1) ' Henter første desimal
        chLast = Microsoft.VisualBasic.Right(chTemp, 1) ' Henter siste desimal
        ' A negative value that rounds to 0.00 still ends in "p".
        If orgValue < 0 Then
            'Negativt beløp
            Select Case chLast
                Case "0"
                    s = s & "p"
                Case "1"
                    s = s & "q"
                Case "2"
                    s = s & "r"
                Case "3"
                    s = s & "s"
                Case "4"
                    s = s & "t"
                Case "5"
                    s = s & "u"
                Case "6"
                    s = s & "v"
                Case "7"
                    s = s & "w"
                Case "8"
                    s = s & "x"
                Case "9"
                    s = s & "y"
            End Select
        Else
            'Positivt beløp
            Select Case chLast
                Case "0"
                    s = s & "0"
                Case "1"
                    s = s & "1"
                Case "2"
                    s = s & "2"
                Case "3"
                    s = s & "3"
                Case "4"
                    s = s & "4"
                Case "5"
                    s = s & "5"
                Case "6"
                    s = s & "6"
                Case "7"
                    s = s & "7"
                Case "8"
                    s = s & "8"
                Case "9"
                    s = s & "9"
            End Select
        End If

        GetDevisAccountSumText = s

    End Function

	Public Function GetPathToDevisFile(ByVal strFileName As String) As String

		Dim objSave As New System.Windows.Forms.SaveFileDialog
		Dim ErrorNumber As Integer
		Dim strStartupFolder As String
		Dim bDialogOk As Boolean
		Dim bVerifiedFile As Boolean
		Dim e As Exception

		Err.Clear()

		strStartupFolder = ""
        _opusSetting = New OpusSetting(False)
		strStartupFolder = CStr(_opusSetting.GetSetting(9000, 13, OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Computer))

		bVerifiedFile = False

		With objSave
			.Title = "Ange önskad placering av fil"
			.CheckPathExists = True
			.Filter = "(*.txt)|*.txt"
			.InitialDirectory = strStartupFolder
			.FileName = strFileName

			' If the file exists and the user answers No, the dialog reopens. An exception resets
			' the name and reopens it too.
			Do While bVerifiedFile = False
				Try
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        bDialogOk = True
                        If Not .FileName = "" Then
                            ' The setting holds the full chosen file path, not just a folder, and
                            ' it becomes the next InitialDirectory.
                            strStartupFolder = .FileName
                        End If
                        If Not Dir(strStartupFolder) = "" Then
                            ErrorNumber = UserMessage.ShowQuestion(UpgradeSupport.LoadResString(7149))
                            If ErrorNumber = vbNo Then
                                Cursor.Current = Cursors.Default
                            Else
                                bVerifiedFile = True
                            End If
                        Else
                            bVerifiedFile = True
                        End If
                    Else
                        ' On Cancel, the stored setting value is returned unchanged and nothing is
                        ' saved.
                        bVerifiedFile = True
                    End If
				Catch e
					strStartupFolder = ""
					.FileName = strFileName
				End Try
			Loop
		End With

		If bDialogOk = True Then
			Try
                ' A failure to store the path is ignored, and the chosen path is still returned.
                _opusSetting.SaveSetting(9000, 13, OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Computer, strStartupFolder)
			Catch
			End Try
		End If

		GetPathToDevisFile = strStartupFolder

	End Function

    Public Sub RefreshFooters()
		' Only split 1 gets footer totals, and a grid with fewer splits is left as it is.
		If SS.Splits.Count >= 2 Then

			For Each d As C1DisplayColumn In SS.Splits(1).DisplayColumns

                Dim SumColumn As Double = 0
                If d.Visible Then
                    For i As Integer = 0 To SS.RowCount
                        SumColumn += DataKonv.IkkeNullTall(d.DataColumn.CellValue(i))
                    Next
                    ' The pattern groups thousands with spaces, e.g. 1234567.5 becomes "1 234
                    ' 567.50".
                    d.DataColumn.FooterText = VB6.Format(SumColumn, "## ### ##0.00")
                End If

			Next
		End If
	End Sub
    Private Sub KlinikkOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KlinikkOpt.CheckedChanged

        ' This only reacts when the option becomes checked, not when it is cleared.
        If KlinikkOpt.Checked = True Then
            SetPermissions()
        End If
    End Sub
End Class
