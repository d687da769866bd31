' Prints the turnover grid SS and decides which of its columns are shown. It also checks the
' chosen date range and handles the transfer button. All methods read the same form state: the
' grid's two splits, the option and check boxes, OpusLang, objWkr and objNet. Utskrift sizes the
' numeric columns from their cell values, builds a title from the grid text and the chosen scope,
' and writes an audit record before handing the grid to rptTurnover for printing. ResizeKolonner
' only toggles Visible flags, so any column a branch does not name keeps the state left by earlier
' calls.
Option Strict Off

Imports C1.Win.C1TrueDBGrid
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmOmsetn
	Inherits OPUS.UI.General.frmBase
	
	
	''' <summary>
	''' Returns 0, the default for a Short function, unless a check fails, and -1 on any failure.
	''' With chkTOM checked and the first date after the second (for example from 10 March to 1
	''' March), it shows message 3344 and returns -1. Equal dates pass. With chkTOM unchecked, no
	''' comparison is made and the result is 0.
	''' </summary>
	Private Function Stopp() As Short
		
		' Any error raised while reading or comparing the date values jumps to ErrorHandler, which
		' reports it and also returns -1, so callers see a failure either way.
		On Error GoTo ErrorHandler
		
		With cboDato_0
			If chkTOM.CheckState = System.Windows.Forms.CheckState.Checked Then
				' CompareTo above zero means cboDato_0 holds the later value, so the range runs
				' backwards.
				If .Value.CompareTo(cboDato_1.Value) > 0 Then
                    DisplayOrLogExportMessage(LoadResString(3344), False, False)
                    Stopp = -1
				End If
			End If
			
		End With
		
		' Leaves before the handler label; without this, a passing check would fall into
		' ErrorHandler and be turned into -1.
		Exit Function
		
ErrorHandler: 
		ErrMod.VisErr("Omsetn, Stopp")
		Stopp = -1
        ' Resets the Err object after reporting, so the handled error is not seen later by code
        ' that inspects Err.
        Err.Clear()
		
	End Function
	


    ''' <summary>
    ''' Automatic economy export returns at once without printing. Otherwise it widens the numeric
    ''' display columns, builds the report title, writes a print audit record and prints through the
    ''' printer dialog in the orientation given by landscape. The one-argument overload below always
    ''' passes True.
    ''' </summary>
    Private Sub Utskrift(ByRef bExportEvlevan As Boolean, ByRef landscape As Boolean)
        Dim rptRapp As rptTurnover
        Dim reportTitle As String
        Dim cellAmount As Double
		
		' This exit sits before the wait cursor and the Try block, so the cursor is left untouched
		' in automatic mode.
		If IsAutomaticEcoExport Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Lower bound, in characters, for the width calculation, so a column of short numbers is
        ' still at least 8 font-size units wide.
        Const crMinWidth As Short = 8 'Min following SS in widhts

        Try

            'Adjust column widths to text
            If (SS.Columns.Count > 0) Then

                Dim i As Short
                Dim size As Short
                Dim TextCount, space As Short
                Dim Sum As Double

                For i = 0 To SS.Splits.Item(0).DisplayColumns.Count - 1

                    'Skip the first ones with names
                    If i > 2 Then
                        ' Sum and TextCount are reset for each column, so each width depends only
                        ' on that column's own cells.
                        Sum = 0
                        TextCount = 0

                        'Set size of column to largest text in any cell
                        For size = 0 To SS.Splits.Item(0).Rows.Count - 1

                            ' Cells whose text does not parse as a Double, such as blanks or
                            ' names, add nothing to the sum and do not affect the width.
                            If Double.TryParse(SS.Splits.Item(0).DisplayColumns(i).DataColumn.CellValue(size).ToString(), cellAmount) Then
                                Sum += cellAmount
                                ' Width is measured on the "N" format (group separators and two
                                ' decimals), not on the raw text, so 1234.5 counts as the length
                                ' of "1,234.50" in a culture using those separators.
                                TextCount = System.Math.Max(TextCount, cellAmount.ToString("N").Length)

                            End If
                        Next
                        ' The summed value is measured too, because it can be longer than any
                        ' single cell: cells 600 and 700 each give "600.00" (6 characters), but
                        ' their sum gives "1,300.00" (8).
                        TextCount = System.Math.Max(TextCount, Sum.ToString("N").Length)

                        ' Only for OpusLang 3 can the caption make a column wider; other languages
                        ' size on numbers alone.
                        If OpusLang = 3 Then
                            'Compare text width to caption
                            space = System.Math.Max(0, SS.Splits.Item(0).DisplayColumns(i).DataColumn.Caption.Length)
                            TextCount = System.Math.Max(space, TextCount)
                        End If
                        ' Width is the font size in points times the character count, never fewer
                        ' than crMinWidth characters. A 9-point font with TextCount 12 gives 108;
                        ' with TextCount 5 it gives 9 × 8 = 72.
                        SS.Splits.Item(0).DisplayColumns(i).Width = SS.Splits.Item(0).DisplayColumns(i).Style.Font.SizeInPoints * (System.Math.Max(crMinWidth, TextCount))
                    End If
                Next

            End If

            reportTitle = SS.Text

            ' Select Case True takes the first checked option in order EgetOpt, FellesOpt,
            ' KlinikkOpt; if none is checked, the title is just the grid text.
            Select Case True

                Case EgetOpt.Checked
                    reportTitle = reportTitle & vbTab & vbTab & LoadResString(3345) & " " & objWkr.DisplayedEmployeeNo & " " & objWkr.Name
                Case FellesOpt.Checked
                    If OpusLang = 3 Then
                        ' OpusLang 3 uses resource 7170 before the RF number, where the other
                        ' branches use 3347.
                        reportTitle = reportTitle & vbTab & vbTab & LoadResString(3346) & ": " & OPUS.[Global].OpusGlobal.Instance().ActiveBusiness.DisplayedName & " " & LoadResString(7170) & objWkr.RFNo
                    Else
                        reportTitle = reportTitle & vbTab & vbTab & LoadResString(3346) & ": " & OPUS.[Global].OpusGlobal.Instance().ActiveBusiness.DisplayedName & " " & LoadResString(3347) & objWkr.RFNo
                    End If
                Case KlinikkOpt.Checked
                    reportTitle = reportTitle & vbTab & vbTab & LoadResString(3348) & ": " & OPUS.[Global].OpusGlobal.Instance().ActiveBusiness.DisplayedName & " " & LoadResString(3347) & objWkr.RFNo
            End Select

            'Possibly alter text if not refresh
            If chkEjRefDato.CheckState = System.Windows.Forms.CheckState.Checked Then
                ' Appended after the scope text, so it appears at the end of the title whatever
                ' scope was chosen.
                reportTitle = reportTitle & vbTab & vbTab & LoadResString(3349)
            End If
				
            ' The audit record is written before the report is built, so it is added even if the
            ' print dialog is cancelled or printing fails afterwards.
            MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintTurnoverSurvey, clsAudit.AuditSeverity.Low, "Print TurnoverSurvey", False)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The report receives the grid itself, after the width pass above, together with the
            ' built title.
            rptRapp = New rptTurnover(SS, reportTitle)
            OPUS.UI.General.PrintUI.PrintReport(rptRapp, OPUS.UI.General.PrintType.UsePrinterDialog, landscape)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


        Catch ex As Exception

            ' Errors from sizing, auditing or printing go to the base form's handler; the Finally
            ' block still restores the cursor.
            MyBase.HandleError(ex)

        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try
    End Sub
	''' <summary>
	''' Sets which grid columns show, by OpusLang, EVLEVAN export and print, in left split 0 and right
	''' split 1. Columns not named in a branch keep the state they had from earlier calls.
	''' </summary>
	Private Sub ResizeKolonner(ByRef bPrint As Boolean, ByRef bExportEvlevan As Boolean)

        ' These five settings run on every call, before either branch: column 19 is shown and
        ' 16–18 and 21 are hidden. The branches below may override them.
        SS.Splits.Item(1).DisplayColumns(16).Visible = False
        SS.Splits.Item(1).DisplayColumns(17).Visible = False
        SS.Splits.Item(1).DisplayColumns(18).Visible = False
            SS.Splits.Item(1).DisplayColumns(19).Visible = True
            SS.Splits.Item(1).DisplayColumns(21).Visible = False
         

        ''dette gjøres for å skaffe mer plass ... ''

        If bExportEvlevan Then

            ''For EVLEVAN:                                 ''
            ''setter de nødvendige kolonner som synlig  ''
            SS.Splits.Item(1).DisplayColumns(6).Visible = True
            ' Only columns 6 and 7 are forced visible in the right split for EVLEVAN; the rest
            ' keep their earlier state.
            SS.Splits.Item(1).DisplayColumns(7).Visible = True

            ' For EVLEVAN the whole left split is hidden, then only the date or the day column is
            ' shown again. Right-split columns keep their earlier state, apart from 6 and 7 and
            ' those set at the top.
            For Each Column As C1.Win.C1TrueDBGrid.C1DisplayColumn In SS.Splits.Item(0).DisplayColumns
                ' Hiding every left-split column first means only the date or day column chosen
                ' below is left showing.
                Column.Visible = False
            Next

            If chkVisDag.Checked Then
                SS.Splits.Item(0).DisplayColumns(1).Visible = False
                SS.Splits.Item(0).DisplayColumns(2).Visible = True
            Else
                SS.Splits.Item(0).DisplayColumns(1).Visible = True
                SS.Splits.Item(0).DisplayColumns(2).Visible = False
            End If

            ' Column 19 was shown at the top, so for EVLEVAN it stays visible unless this condition
            ' holds.
            If (IsEconomyTypeSie() And (OPUS.[Global].OpusGlobal.Instance().App.MinorType <> OPUS.Main.MinorApplicationType.Maskinader)) Or OpusLang = 1 Then
                'Sette navnefelt invisible for Sverige 
                SS.Splits.Item(1).DisplayColumns(19).Visible = False
            End If
        Else

            ' Outside EVLEVAN, left column 0 is always hidden; columns 1–3 are then chosen from
            ' the check boxes.
            SS.Splits.Item(0).DisplayColumns(0).Visible = False

            If chkVisDag.Checked Then

                SS.Splits.Item(0).DisplayColumns(1).Visible = False
                SS.Splits.Item(0).DisplayColumns(2).Visible = True
            Else

                SS.Splits.Item(0).DisplayColumns(1).Visible = True
                SS.Splits.Item(0).DisplayColumns(2).Visible = False
            End If

            ' The name column 3 shows only when the day view is off and chkVisNavn is checked; in
            ' the day view it stays hidden whatever the name box says.
            If chkVisDag.Checked = True Or Not chkVisNavn.Checked Then
                SS.Splits.Item(0).DisplayColumns(3).Visible = False
            Else
                SS.Splits.Item(0).DisplayColumns(3).Visible = True
            End If

            Select Case OpusLang

                Case 0
                    If bPrint And ProgRegn9() = True Then
                        ''Endringer for Norge
                        ''Justering av utskrift ''

                        If chkVisDag.Checked Then
                            SS.Splits.Item(0).DisplayColumns(1).Visible = False
                            SS.Splits.Item(0).DisplayColumns(2).Visible = True
                        Else

                            SS.Splits.Item(0).DisplayColumns(1).Visible = True
                            SS.Splits.Item(0).DisplayColumns(2).Visible = False
                        End If

                    End If

                    ' OpusLang 0 works in the right split from index 4 onward, showing the shared
                    ' base set first and then the country-specific extras.
                    With SS.Splits.Item(1)
                        'Visible display columns
                        'Brukerfinansiering
                        .DisplayColumns(4).Visible = True
                        .DisplayColumns(6).Visible = True
                        .DisplayColumns(7).Visible = True
                        .DisplayColumns(9).Visible = True
                        .DisplayColumns(10).Visible = True
                        ' bUsePostCol can only turn column 11 on; when it is False, the column
                        ' keeps whatever state it already had.
                        If bUsePostCol Then
                            .DisplayColumns(11).Visible = True
                        End If

                        'Eldreomsorg
                        .DisplayColumns(12).Visible = True
                        .DisplayColumns(13).Visible = True
                        .DisplayColumns(14).Visible = True
                        .DisplayColumns(15).Visible = True
                        .DisplayColumns(29).Visible = True

                        'Forsikring
                        If ProgRegn9() = True Then
                            .DisplayColumns(25).Visible = True
                            .DisplayColumns(30).Visible = True
                        Else
                            .DisplayColumns(25).Visible = False
                            .DisplayColumns(30).Visible = False
                        End If

                        'Trygdeverket
                        If objNet.Utg1 = 2 Then
                            ' When objNet.Utg1 is 2, columns 20 and 21 are shown; otherwise only
                            ' 20 is hidden, and 21 stays as set at the top of the method.
                            .DisplayColumns(20).Visible = True
                            .DisplayColumns(21).Visible = True
                        Else
                            .DisplayColumns(20).Visible = False
                        End If

                        'Invisible display columns
                        .DisplayColumns(5).Visible = False
                        .DisplayColumns(23).Visible = False
                        .DisplayColumns(24).Visible = False
                        .DisplayColumns(26).Visible = False
                        ' Columns 27 and 28 are made visible inside this group, unlike the columns
                        ' around them.
                        .DisplayColumns(27).Visible = True
                        .DisplayColumns(28).Visible = True
                        .DisplayColumns(31).Visible = False
                        .DisplayColumns(32).Visible = False
                        .DisplayColumns(33).Visible = False
                        .DisplayColumns(34).Visible = False
                        .DisplayColumns(35).Visible = False
                        .DisplayColumns(36).Visible = False

                        If bPrint And ProgRegn9() = True Then

                        End If
                    End With
                    
                        
                Case 1
                    ' Shows every right-split column from 4 to the last and then hides the
                    ' exceptions. The order matters, because the later assignments override this
                    ' loop.
                    For i = 4 To SS.Splits.Item(1).DisplayColumns.Count - 1
                        SS.Splits.Item(1).DisplayColumns(i).Visible = True
                    Next

                    SS.Splits.Item(1).DisplayColumns(34).Visible = False
                    SS.Splits.Item(1).DisplayColumns(35).Visible = False
                    SS.Splits.Item(1).DisplayColumns(5).Visible = False
                    SS.Splits.Item(1).DisplayColumns(36).Visible = True
                    SS.Splits.Item(1).DisplayColumns(16).Visible = False
                    SS.Splits.Item(1).DisplayColumns(17).Visible = False
                    SS.Splits.Item(1).DisplayColumns(18).Visible = False
                    SS.Splits.Item(1).DisplayColumns(19).Visible = False

                    SS.Splits.Item(1).DisplayColumns(21).Visible = False

                    ' Columns 16–18 come back only when specialCounty is positive; otherwise the
                    ' hide just above stands.
                    If specialCounty > 0 Then
                        SS.Splits.Item(1).DisplayColumns(16).Visible = True
                        SS.Splits.Item(1).DisplayColumns(17).Visible = True
                        SS.Splits.Item(1).DisplayColumns(18).Visible = True
                    End If

                    If chkVisDag.Checked = True Then

                        ' In the day view, column 2 gets caption 9 and SetLeftSplitAndColumnsWidth
                        ' sizes the left split. The right split then takes what remains of the
                        ' grid width.
                        SS.Columns(2).Caption = LoadResString(9)
                        SetLeftSplitAndColumnsWidth()
                        SS.Splits.Item(1).SplitSize = SS.Width - SS.Splits.Item(0).SplitSize

                    Else

                        ' Outside the day view, the left split is sized by hand from its visible
                        ' columns plus 18, and the right split gets the rest.
                        SS.Splits.Item(0).DisplayColumns(0).Visible = False
                        SS.Columns(1).Caption = LoadResString(3378)
                        If chkVisNavn.CheckState = 0 Then
                            SS.Splits.Item(0).DisplayColumns(3).Visible = False
                            SS.Splits.Item(0).DisplayColumns(2).Visible = False
                            SS.Splits.Item(0).DisplayColumns(1).Visible = True
                            ' CheckState 0 is Unchecked, so only the date column shows; a column
                            ' width of 80 gives a split size of 98.
                            SS.Splits.Item(0).SplitSize = (SS.Splits.Item(0).DisplayColumns(1).Width) + 18
                        Else
                            SS.Splits.Item(0).DisplayColumns(3).Visible = True
                            SS.Splits.Item(0).DisplayColumns(1).FooterDivider = False
                            ' With names shown, widths of 80 and 120 give a split of 80 + 120 + 18
                            ' = 218, leaving 800 − 218 = 582 for the right split on an 800-wide
                            ' grid.
                            SS.Splits.Item(0).SplitSize = (SS.Splits.Item(0).DisplayColumns(1).Width + SS.Splits.Item(0).DisplayColumns(3).Width) + 18
                        End If

                        SS.Splits.Item(1).SplitSize = SS.Width - SS.Splits.Item(0).SplitSize
                    End If
                Case 2, 3
                    ' OpusLang 2 and 3 share this base set; the inner Select afterwards adjusts it
                    ' for each language.
                    With SS.Splits.Item(1)

                        ''Visible display columns   
                        ''Brukerfininsiering     ''
                        .DisplayColumns(4).Visible = True
                        ' Column 5 is shown only for OpusLang 2; for 3 it is hidden again in the
                        ' inner Select.
                        If OpusLang = 2 Then
                            .DisplayColumns(5).Visible = True
                        End If
                        .DisplayColumns(6).Visible = True
                        .DisplayColumns(7).Visible = True
                        .DisplayColumns(8).Visible = True
                        .DisplayColumns(9).Visible = True
                        .DisplayColumns(10).Visible = True
                        If bUsePostCol Then
                            .DisplayColumns(11).Visible = True
                        End If
                        ''Eldreomsorg
                        .DisplayColumns(12).Visible = True
                        .DisplayColumns(13).Visible = True
                        .DisplayColumns(14).Visible = True
                        .DisplayColumns(15).Visible = True
                        .DisplayColumns(29).Visible = True

                        .DisplayColumns(22).Visible = True

                        .DisplayColumns(34).Visible = True

                        'invisible display columns
                        .DisplayColumns(20).Visible = False
                        .DisplayColumns(23).Visible = False

                        .DisplayColumns(24).Visible = False

                        .DisplayColumns(30).Visible = False

                        .DisplayColumns(26).Visible = False
                        .DisplayColumns(31).Visible = False
                        .DisplayColumns(32).Visible = False
                        .DisplayColumns(33).Visible = False

                        .DisplayColumns(36).Visible = False

                        ' For 3, this re-shows 23, 25 and 31–33 and hides 5 and 34, reversing
                        ' parts of the shared set above. For 2, it only hides 35.
                        Select Case OpusLang
                            Case 2
                                .DisplayColumns(35).Visible = False
                            Case 3
                                .DisplayColumns(34).Visible = False
                                .DisplayColumns(5).Visible = False
                                .DisplayColumns(25).Visible = True
                                .DisplayColumns(31).Visible = True
                                .DisplayColumns(23).Visible = True
                                .DisplayColumns(32).Visible = True
                                .DisplayColumns(33).Visible = True
                        End Select
                    End With

                Case 4

                    ' In this case the print adjustment of the left split sets the same columns as
                    ' the lines before the Select did.
                    If bPrint And ProgRegn9() = True Then
                        ''Endringer for Danmark ''
                        ''Justering av utskrift

                        If chkVisDag.Checked Then
                            SS.Splits.Item(0).DisplayColumns(1).Visible = False
                            SS.Splits.Item(0).DisplayColumns(2).Visible = True
                        Else

                            SS.Splits.Item(0).DisplayColumns(1).Visible = True
                            SS.Splits.Item(0).DisplayColumns(2).Visible = False
                        End If

                    End If


                    ' OpusLang 4 shows column 5 and the 31–33 group, and hides 25, 27, 28, 34, 35
                    ' and 36.
                    With SS.Splits.Item(1)
                        'Visible display columns
                        .DisplayColumns(4).Visible = True
                        .DisplayColumns(5).Visible = True
                        .DisplayColumns(6).Visible = True
                        .DisplayColumns(7).Visible = True
                        .DisplayColumns(9).Visible = True
                        .DisplayColumns(10).Visible = True
                        If bUsePostCol Then
                            .DisplayColumns(11).Visible = True
                        End If
                        .DisplayColumns(12).Visible = True
                        .DisplayColumns(13).Visible = True
                        .DisplayColumns(14).Visible = True
                        .DisplayColumns(15).Visible = True
                        .DisplayColumns(29).Visible = True
                        .DisplayColumns(25).Visible = False
                        .DisplayColumns(36).Visible = False
                        ' Column 30 follows ProgRegn9 here, as it does in case 0.
                        If ProgRegn9() = True Then
                            .DisplayColumns(30).Visible = True
                        Else
                            .DisplayColumns(30).Visible = False
                        End If
                        .DisplayColumns(20).Visible = True
                        .DisplayColumns(22).Visible = True

                        'invisible display columns
                        .DisplayColumns(23).Visible = False
                        .DisplayColumns(24).Visible = False
                        .DisplayColumns(26).Visible = False

                        .DisplayColumns(27).Visible = False
                        .DisplayColumns(28).Visible = False
                        .DisplayColumns(31).Visible = True
                        .DisplayColumns(32).Visible = True
                        .DisplayColumns(33).Visible = True
                        .DisplayColumns(34).Visible = False
                        .DisplayColumns(35).Visible = False

                    End With
                ' Any OpusLang value other than 0–4 gets the base set, with column 20 following
                ' objNet.Utg1 and most others hidden.
                Case Else
                    With SS.Splits.Item(1)
                        'visible display columns
                        .DisplayColumns(4).Visible = True
                        .DisplayColumns(6).Visible = True
                        .DisplayColumns(7).Visible = True
                        .DisplayColumns(9).Visible = True
                        .DisplayColumns(10).Visible = True
                        If bUsePostCol Then
                            .DisplayColumns(11).Visible = True
                        End If
                        .DisplayColumns(12).Visible = True
                        .DisplayColumns(13).Visible = True
                        .DisplayColumns(14).Visible = True
                        .DisplayColumns(15).Visible = True
                        .DisplayColumns(29).Visible = True
                        If objNet.Utg1 = 2 Then
                            .DisplayColumns(20).Visible = True
                        Else
                            .DisplayColumns(20).Visible = False
                        End If

                        'invisible display columns
                        .DisplayColumns(5).Visible = False
                        .DisplayColumns(22).Visible = False

                        .DisplayColumns(23).Visible = False
                        .DisplayColumns(24).Visible = False
                        .DisplayColumns(25).Visible = False

                        .DisplayColumns(26).Visible = False
                        .DisplayColumns(30).Visible = False
                        .DisplayColumns(31).Visible = False
                        .DisplayColumns(32).Visible = False
                        .DisplayColumns(33).Visible = False
                        .DisplayColumns(34).Visible = False
                        .DisplayColumns(35).Visible = False
                        .DisplayColumns(36).Visible = False

                    End With
            End Select
        End If
        ' Column 37 is hidden last on every call, after both branches, so no branch can leave it
        ' visible.
        SS.Splits.Item(1).DisplayColumns(37).Visible = False
    End Sub
    ''' <summary>
    ''' Prints in landscape by default.
    ''' </summary>
    Private Sub Utskrift(ByRef bExportEvlevan As Boolean)
        Utskrift(bExportEvlevan, True)
    End Sub
    Private Sub OverførPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OverførPB.Click
        Try

            ' Errors from Transfer are caught here. In automatic economy export they go to the
            ' export log with the exception; otherwise ErrMod.VisErr reports them.
            Transfer()

        Catch ex As Exception

            If (Me.IsAutomaticEcoExport) Then
                ExportLoggerError("Transfer error", ex)
            Else
                ErrMod.VisErr("Transfer")
            End If

        End Try

    End Sub

End Class
