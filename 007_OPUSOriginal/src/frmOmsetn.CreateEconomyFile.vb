' Builds an economy export: fixed-width amount text for the export file, a remembered save
' location, grid footer totals, and SIE file creation. CreateEconomyFile drives the SIE path. It
' asks whether to split the export across two financial-year date ranges, marks the selected
' journals with the export id, and then calls CreateSIE once per range. Before each CreateSIE call
' it sets a date row filter on arrGrid and refreshes footers, and it clears the filter afterwards.
' Form fields such as splitSIEFiles, tempDateSIEFrom/To, checkTransactionIsOk and lngEcoExportID
' carry state between these steps.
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
    ''' Returns the 13 integer digits and the first decimal, then encodes the last decimal as a
    ''' digit for positive amounts or a letter p–y for negative ones. Example: -123.45 gives
    ''' "00000000001234u", and 7 gives "000000000000700".
    ''' </summary>
    Private Function GetDevisAccountSumText(ByVal orgValue As Double) As String
        Dim s As String
        Dim chTemp As String
        Dim chLast As String

        Dim outValue As Double = orgValue
        If orgValue < 0 Then
            outValue = orgValue * -1
        End If

        ' The absolute value is rounded to two decimals, so the decimal part is always the last
        ' two characters and the separator is at Length-3.
        chTemp = Format(outValue, "0.00")
        s = chTemp.Substring(0, chTemp.Length - 3)
        ' Right() keeps only the last 13 characters, so integer parts longer than 13 digits lose
        ' their leading digits.
        s = Microsoft.VisualBasic.Right(New String("0"c, 13) & s, 13) ' øker lengden til 13 siffer
        s = s & chTemp.Substring(chTemp.Length - 2, 1) ' Henter første desimal
        chLast = Microsoft.VisualBasic.Right(chTemp, 1) ' Henter siste desimal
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

	''' <summary>
	''' Shows a save dialog until the user confirms a path, starting in the location stored under
	''' setting 9000/13 for the active computer. Returns the chosen file name.
	''' </summary>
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

			' Choosing No at the overwrite question leaves bVerifiedFile False, so the dialog
			' opens again. Cancel ends the loop, and the value read from the setting is returned
			' unchanged.
			Do While bVerifiedFile = False
				Try
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        bDialogOk = True
                        If Not .FileName = "" Then
                            strStartupFolder = .FileName
                        End If
                        ' Dir returns a non-empty string only when the selected file already
                        ' exists, which triggers the overwrite question.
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
                        bVerifiedFile = True
                    End If
				Catch e
					' On any exception the result is cleared and the suggested name is restored
					' before the dialog is shown again.
					strStartupFolder = ""
					.FileName = strFileName
				End Try
			Loop
		End With

		' The full chosen file name is stored back under the same setting key, and a failure to
		' save it is ignored.
		If bDialogOk = True Then
			Try
                _opusSetting.SaveSetting(9000, 13, OpusGlobal.Instance().ActiveComputer.ComputerID, SettingType.Computer, strStartupFolder)
			Catch
			End Try
		End If

		GetPathToDevisFile = strStartupFolder

	End Function

    ''' <summary>
    ''' Writes the sum of all rows into the footer of each visible column in the second split.
    ''' CreateEconomyFile calls it after every row filter change so the totals follow the rows
    ''' currently shown.
    ''' </summary>
    Public Sub RefreshFooters()
		If SS.Splits.Count >= 2 Then

			For Each d As C1DisplayColumn In SS.Splits(1).DisplayColumns

                Dim SumColumn As Double = 0
                If d.Visible Then
                    For i As Integer = 0 To SS.RowCount - 1
                        ' Each cell is converted with DataKonv.IkkeNullTall before adding, so the
                        ' footer stays numeric whatever the cell holds.
                        SumColumn += DataKonv.IkkeNullTall(d.DataColumn.CellValue(i))
                    Next
                    d.DataColumn.FooterText = VB6.Format(SumColumn, "## ### ##0.00")
                End If

			Next
		End If
	End Sub
    Private Sub KlinikkOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KlinikkOpt.CheckedChanged

        ' Permissions are reapplied only when the option becomes checked, not when it is cleared.
        If KlinikkOpt.Checked = True Then
            SetPermissions()
        End If
    End Sub
    ''' <summary>
    ''' Returns 1 for non-SIE economy types. Returns -1 on cancel, on error or when both split files
    ''' fail. Otherwise returns the id from CreateSIE. The date parameters are ByRef and receive the
    ''' ranges chosen in the split view.
    ''' </summary>
    Private Function CreateEconomyFile(ByRef bTransactionStarted As Boolean, ByVal journalRows As List(Of Integer), ByRef tempDtmStartDate As Date, ByRef tempDtmEndDate As Date, ByRef lngFileEcoExportID As Long, ByVal lngSIEExportID As Long) As Integer

#If Not DEBUG Then
        On Error GoTo ERR_Renamed
#End If

        If UpgradeSupport.IsEconomyTypeSie() Then

            lngFileEcoExportID = 0

            Dim str As String = String.Join(",", journalRows)

            Dim showSplitSIEFileMessage As MsgBoxResult

            Dim fromJournalID As Integer = 0, toJournalID As Integer = 0
            ' str.Count counts characters of the joined string, so it is non-zero exactly when
            ' journalRows has entries. Only then are the Min/Max journal ids used for the range.
            If str.Count > 0 Then
                fromJournalID = journalRows.Min()
                toJournalID = journalRows.Max()
            End If

            Dim tempDtmStartDate2 As Date
            Dim tempDtmEndDate2 As Date

            showSplitSIEFileMessage = CheckSplitSIEFile(tempDtmStartDate, tempDtmEndDate, tempDtmStartDate2, tempDtmEndDate2)

            ' Yes or Ok selects a split export and No a single file. Any other result is treated
            ' as cancel.
            If showSplitSIEFileMessage = MsgBoxResult.Yes Or showSplitSIEFileMessage = MsgBoxResult.Ok Then
                splitSIEFiles = True
            ElseIf showSplitSIEFileMessage = MsgBoxResult.No Then
                splitSIEFiles = False
            Else 'Cancel
                Return -1
            End If

            Dim splitDialogResult As Windows.Forms.DialogResult = Windows.Forms.DialogResult.None

            If splitSIEFiles Then
                Dim ds As New DataSet
                Dim dt As DataTable = arrGrid.DataTable.Copy()
                ds.Tables.Add(dt)

                Dim frm As New frmSplitSIEView(ds, tempDtmStartDate, tempDtmEndDate, tempDtmStartDate2, tempDtmEndDate2)

                ' Automatic exports skip the split view and accept the dates it was built with.
                If IsAutomaticEcoExport Then
                    splitDialogResult = Windows.Forms.DialogResult.OK
                Else
                    splitDialogResult = frm.ShowDialog()
                End If

                If splitDialogResult = Windows.Forms.DialogResult.OK Then

                    tempDtmStartDate = frm.GetCurrentFinancialYearStart()
                    tempDtmEndDate = frm.GetCurrentFinancialYearEnd()
                    tempDtmStartDate2 = frm.GetOtherFinancialYearStart()
                    tempDtmEndDate2 = frm.GetOtherFinancialYearEnd()

                End If

                frm.Dispose()
                ds.Dispose()

            End If

            Dim tempFileID As Integer
            Dim tempFileID2 As Integer

            If splitSIEFiles And splitDialogResult = Windows.Forms.DialogResult.OK Then
                Dim tempFilterString As String = String.Empty

                If str.Count > 0 Then
                    ' Tags unexported journals of this pubCID in the Min..Max id range with the
                    ' current export id. This happens before either file is written.
                    AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & " AND ID >= " & fromJournalID & " AND ID <= " & toJournalID)
                End If

                tempDateSIEFrom = tempDtmStartDate
                tempDateSIETo = tempDtmEndDate
                ' The upper bound is the day after the end date with "<", so every row on the end
                ' date is included. For example, end 2 gives the condition "< 3".
                tempFilterString = SS.Columns(2).DataField & " >= " & sqlDato(tempDtmStartDate, False) & " AND " & SS.Columns(2).DataField & " < " & sqlDato(tempDtmEndDate.AddDays(1), False)

                arrGrid.DataTable.DefaultView.RowFilter = tempFilterString
                RefreshFooters()
                tempFileID = CreateSIE(-1, lngSIEExportID, tempDtmStartDate, tempDtmEndDate, False, lngFileEcoExportID, checkTransactionIsOk)

                ' Only the first CreateSIE call receives the incoming checkTransactionIsOk value;
                ' the second call receives False.
                checkTransactionIsOk = False

                tempDateSIEFrom = tempDtmStartDate2
                tempDateSIETo = tempDtmEndDate2
                tempFilterString = SS.Columns(2).DataField & " >= " & sqlDato(tempDtmStartDate2, False) & " AND " & SS.Columns(2).DataField & " < " & sqlDato(tempDtmEndDate2.AddDays(1), False)

                arrGrid.DataTable.DefaultView.RowFilter = tempFilterString
                RefreshFooters()
                tempFileID2 = CreateSIE(-1, lngSIEExportID, tempDtmStartDate2, tempDtmEndDate2, False, lngFileEcoExportID, checkTransactionIsOk)

                ' Clearing the filter and refreshing footers restores the full grid whatever the
                ' two exports returned.
                arrGrid.DataTable.DefaultView.RowFilter = String.Empty
                RefreshFooters()

                ' Message 3357 and -1 are produced only when both calls returned -1 and
                ' checkTransactionIsOk is True at this point. Otherwise the larger of the two file
                ' ids is returned.
                If tempFileID = -1 Then
                    If checkTransactionIsOk = True Then
                        If tempFileID2 = -1 Then
                            If checkTransactionIsOk = True Then
                                DisplayOrLogExportMessage(UpgradeSupport.LoadResString(3357), False, False)
                                Return -1
                            End If
                        End If
                    End If
                End If

                Return Math.Max(tempFileID, tempFileID2)

            ElseIf splitDialogResult = Windows.Forms.DialogResult.Cancel Then
                Return -1
            Else
                ' On the single-file path, journals are tagged only when an export id already
                ' exists (lngEcoExportID > 0). The unfiltered grid is exported over the original
                ' date range.
                If str.Count > 0 And lngEcoExportID > 0 Then
                    AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & " AND ID >= " & fromJournalID & " AND ID <= " & toJournalID)
                End If
                SisteID = CreateSIE(-1, lngSIEExportID, tempDtmStartDate, tempDtmEndDate, False, lngFileEcoExportID, False)
                Return SisteID
            End If

        Else
            Return 1
        End If

#If Not DEBUG Then
        Exit Function
' In release builds any runtime error is reported through VisErr and the function returns -1.
ERR_Renamed:
        Call VisErr("CreateEconomyFile")
        Return -1
#End If
    End Function

End Class
