' Fills the cash journal grid dgvJournal with rows from the transreg table, filtered one of three
' ways: by an account chosen in a dialog, by a receipt number chosen in a dialog, or by income
' transaction codes. Each loader sets intLoadedFilter, resets the shared dblPlus and dblMinus
' totals, builds SQL limited to the current business and the inclusive From/To date range, and
' binds the result to the grid through GetDataTable. It then walks the same recordset to add up
' negative and non-negative amounts while stepping ProgressBar1. On success it stores the SQL in
' sSenasteSql and a label in sUrval; on any runtime error it restores the UI, shows the error and
' closes the recordset if it is still open.
Option Strict Off
Option Explicit On

Imports ActiveReports.Document
Imports OPUS.UI.General
Imports Rallavik.Common
Imports OPUS.Kassa.Proxies
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
Partial Friend Class frmMain
    Inherits OPUS.UI.General.frmBase

    ' The fields of this piece (iKontoNr ... dgvJournal) are declared once, in OPUS/Kassa/frmMain.vb.
    Private Sub LaddaKonto()
        ' Account view. The account is read from modUpdate._iKontoNr after the modal frmKontoVal
        ' dialog closes. Any runtime error from here on jumps to LaddaKontoError.
        On Error GoTo LaddaKontoError

        ' Filter code 5 marks the grid as showing an account selection; it is set before the
        ' dialog opens.
        intLoadedFilter = 5
        ' The grid stays hidden while it is being rebound and is shown again after binding, at the
        ' end, and in the error handler.
        dgvJournal.Visible = False

        Dim oKontoVal As New frmKontoVal
        oKontoVal.ShowDialog()
        ' A negative account number hands control to LaddaÖversikt and returns before the totals
        ' are reset or any query runs.
        If modUpdate._iKontoNr < 0 Then
            LaddaÖversikt()
            Exit Sub
        End If

        ' The totals are cleared only once a valid account is known, because the loop below adds
        ' every row into them.
        dblPlus = 0
        dblMinus = 0

        Dim strSQL As String = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
        strSQL = strSQL & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
        strSQL = strSQL & "KontoID = "
        strSQL = strSQL & CStr(modUpdate._iKontoNr) & "and "
        strSQL = strSQL & "Business_ID=" & Val(Evlevan.gsBusiness_ID) & " and "
        ' Both bounds are sent as yyyymmdd text and compared with datum as strings. This works
        ' because that layout sorts in date order. Both ends of the range are inclusive.
        strSQL = strSQL & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
        strSQL = strSQL & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
        ' Ordering by transid gives the grid and the totals loop the same transaction order.
        strSQL = strSQL & "order by transid"

        Dim oRs As New ADODB.Recordset
        ' A static, read-only cursor is used so that RecordCount is available for the progress bar
        ' and the rows can be read after the grid is bound.
        oRs.Open(strSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        Dim dt As DataTable = GetDataTable(oRs)

        ' The grid shows the DataTable built from the recordset; the loop below only computes
        ' totals and does not change the grid.
        Me.dgvJournal.DataSource = dt
        Me.dgvJournal.Visible = True

        ProgressBar1.Minimum = 0
        ' Maximum is set only when rows exist. With an empty result the loop is skipped and Value
        ' stays 0, so the previous Maximum does no harm.
        If Not oRs.EOF Then
            ProgressBar1.Maximum = oRs.RecordCount
        End If
        ProgressBar1.Value = 0
        Dim tblIDen As Short = 0
        Dim lngRowNr As Object
        lngRowNr = 1
        Dim i As Integer = 1
        Dim sDatum As String

        ProgressBar1.Visible = True
        i = i + 1
        ' Fixed-length buffers for the day, month and year pieces used to rebuild the date for the
        ' NO customer.
        Dim dd, mm As New VB6.FixedLengthString(2)
        Dim yyyy As New VB6.FixedLengthString(4)

        Dim lngProsentSaldoFillColor As Integer
        Dim lngProsentBeloppFillColor As Integer

        Do While Not oRs.EOF
            ' The zero-account test runs first, so a KontoID 0 row whose text starts with
            ' Makulering still gets Lime. Left(...,10) checks exactly the ten letters of
            ' "Makulering"; any other row gets colour 0.
            If Val(BNum(oRs.Fields("KontoID").Value)) = 0 Then
                lngProsentSaldoFillColor = System.Drawing.ColorTranslator.ToOle(Color.Lime) 'Color for pers. konto and deposition transactions
            Else
                If VB.Left(BStr(oRs.Fields("Text").Value), 10) = "Makulering" Then
                    lngProsentSaldoFillColor = System.Drawing.ColorTranslator.ToOle(Color.Yellow) 'Color for makulering transactions
                Else
                    lngProsentSaldoFillColor = 0 'Regular Color 
                End If
            End If

            ' Only the NO customer has its datum reformatted. The amount totals are worked out the
            ' same way in both branches.
            Select Case Evlevan.gsKund
                Case "NO"

                    ' datum is handled as yyyymmdd text: the last two characters give the day, the
                    ' two from position 5 give the month, and the first four give the year, joined
                    ' as dd.mm.yyyy in sDatum.
                    dd.Value = VB.Right(oRs.Fields("Datum").Value, 2)
                    mm.Value = Mid(oRs.Fields("Datum").Value, 5, 2)
                    yyyy.Value = VB.Left(oRs.Fields("Datum").Value, 4)

                    sDatum = dd.Value & "." & mm.Value & "." & yyyy.Value

                    If Not IsDBNull(oRs.Fields("Kvittointervall").Value) Then
                    End If

                    If Not IsDBNull(oRs.Fields("Kvittointervall").Value) Then
                    Else
                    End If

                    If BStr(oRs.Fields("KontoID").Value) & " - " & BStr(oRs.Fields("KontoBenamning").Value) <> "0 -" Then
                    End If

                    ' Negative amounts go to dblMinus and everything else, including zero, goes to
                    ' dblPlus. For example, amounts -50, 120 and 0 give dblMinus = -50 and dblPlus
                    ' = 120.
                    If oRs.Fields("Belopp").Value < 0 Then
                        dblMinus = dblMinus + oRs.Fields("Belopp").Value
                    Else
                        dblPlus = dblPlus + oRs.Fields("Belopp").Value
                        If (lngProsentSaldoFillColor = System.Drawing.ColorTranslator.ToOle(Color.Cyan) Or _
                            lngProsentSaldoFillColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)) And _
                            oRs.Fields("Belopp").Value = 0 Then
                        Else
                        End If
                    End If
                ' All other customers keep datum as stored and use only the Lime colour in the
                ' zero-amount test.
                Case Else
                    'For all other countries
                    If BStr(oRs.Fields("KontoID").Value) & " - " & BStr(oRs.Fields("KontoBenamning").Value) <> "0 -" Then
                    End If

                    If Not IsDBNull(oRs.Fields("Kvittointervall").Value) Then
                    End If

                    If Not IsDBNull(oRs.Fields("Kvittointervall").Value) Then
                    Else
                    End If

                    If oRs.Fields("Belopp").Value < 0 Then
                        dblMinus = dblMinus + oRs.Fields("Belopp").Value
                    Else
                        dblPlus = dblPlus + oRs.Fields("Belopp").Value
                        If lngProsentSaldoFillColor = (System.Drawing.ColorTranslator.ToOle(Color.Lime)) And _
                            oRs.Fields("Belopp").Value = 0 Then
                        Else
                        End If
                    End If
            End Select

            lngRowNr = lngRowNr + 1
            ' MoveNext must come before the loop test, otherwise EOF is never reached and the loop
            ' never ends.
            oRs.MoveNext()

            i = i + 1
            ' One step per row, so after the last row Value equals the RecordCount set above.
            ProgressBar1.Value = ProgressBar1.Value + 1
        Loop

        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        oRs.Close()
        oRs = Nothing

        ' The last SQL and a readable label are kept for later use. Str puts a sign space before
        ' positive numbers, so account 5 gives "Konto -  5".
        sSenasteSql = strSQL
        sUrval = "Konto - " & Str(modUpdate._iKontoNr)

        Exit Sub

' Runs for any error after On Error. It restores the progress bar, grid and cursor so the form
' stays usable.
LaddaKontoError:

        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        Me.Cursor = Cursors.Default
        ' The message shows the error number and description; its title comes from resource string
        ' 917.
        MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), Evlevan.LoadResString(917))
        ' The recordset is closed only if it is open, because the error may happen before Open or
        ' after the normal Close.
        If Not oRs Is Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        oRs = Nothing

    End Sub

    Private Sub LaddaKvitto()
        ' Receipt view. The receipt number is taken from the form field iKvittoNr after the modal
        ' frmKvittoVal dialog closes.
        On Error GoTo LaddaKvittoError

        ' Filter code 6 marks a receipt selection.
        intLoadedFilter = 6
        dgvJournal.Visible = False

        Dim oKvittoVal As New frmKvittoVal
        oKvittoVal.ShowDialog()

        ' A negative receipt number returns to the overview without changing the totals.
        If iKvittoNr < 0 Then
            LaddaÖversikt()
            Exit Sub
        End If

        dblPlus = 0
        dblMinus = 0

        Dim strSQL As String = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
        strSQL = strSQL & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
        ' A positive number selects that single receipt. Zero selects every row with any receipt
        ' ID above zero.
        If iKvittoNr > 0 Then
            strSQL = strSQL & "KvittoID = " & iKvittoNr & "and "
        Else
            strSQL = strSQL & "KvittoID > 0 and "
        End If
        strSQL = strSQL & "Business_ID=" & Val(Evlevan.gsBusiness_ID) & " and "
        strSQL = strSQL & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
        strSQL = strSQL & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
        strSQL = strSQL & "order by transid"

        Dim oRs As New ADODB.Recordset
        ' Static, read-only cursor, as in the account view, so RecordCount can set the progress
        ' bar.
        oRs.Open(strSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        Dim dt As DataTable = GetDataTable(oRs)

        Me.dgvJournal.DataSource = dt
        Me.dgvJournal.Visible = True

        ProgressBar1.Minimum = 0
        If Not oRs.EOF Then
            ProgressBar1.Maximum = oRs.RecordCount
        End If
        ProgressBar1.Value = 0
        Dim tblIDen As Short = 0
        Dim lngRowNr As Object
        lngRowNr = 1
        Dim i As Integer = 1

        ProgressBar1.Visible = True
        i = i + 1

        Dim lngProsentSaldoFillColor As Integer
        Dim lngProsentBeloppFillColor As Integer

        Do While Not oRs.EOF
            ' Same colour rule as the account view: KontoID 0 gives Lime, text starting with
            ' Makulering gives Yellow, and anything else gives 0.
            If Val(BNum(oRs.Fields("KontoID").Value)) = 0 Then
                lngProsentSaldoFillColor = System.Drawing.ColorTranslator.ToOle(Color.Lime) 'Color for pers. konto and deposition transactions
            Else
                If VB.Left(BStr(oRs.Fields("Text").Value), 10) = "Makulering" Then
                    lngProsentSaldoFillColor = System.Drawing.ColorTranslator.ToOle(Color.Yellow) 'Color for makulering transactions
                Else
                    lngProsentSaldoFillColor = 0 'Regular Color 
                End If
            End If

            If BStr(oRs.Fields("KontoID").Value) & " - " & BStr(oRs.Fields("KontoBenamning").Value) <> "0 -" Then
            End If

            If Not IsDBNull(oRs.Fields("Kvittointervall").Value) Then
            End If

            If Not IsDBNull(oRs.Fields("Kvittointervall").Value) Then
            Else
            End If

            ' Same split as the account view: negatives go to dblMinus, and zero or positive
            ' amounts go to dblPlus.
            If oRs.Fields("Belopp").Value < 0 Then
                dblMinus = dblMinus + oRs.Fields("Belopp").Value
            Else
                dblPlus = dblPlus + oRs.Fields("Belopp").Value
                If lngProsentSaldoFillColor = (System.Drawing.ColorTranslator.ToOle(Color.Lime)) And _
                    oRs.Fields("Belopp").Value = 0 Then
                Else
                End If
            End If

            lngRowNr = lngRowNr + 1
            oRs.MoveNext()

            i = i + 1
            ' The progress bar advances one step per receipt row.
            ProgressBar1.Value = ProgressBar1.Value + 1
        Loop

        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        oRs.Close()
        oRs = Nothing

        sSenasteSql = strSQL
        ' The label uses Str, so receipt 12 reads "Kvitto -  12"; with 0 it reads "Kvitto -  0".
        sUrval = "Kvitto - " & Str(iKvittoNr)

        Exit Sub

' Same recovery as the account view: restore the UI, report the error, and close the recordset
' only if it is open.
LaddaKvittoError:
        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        Me.Cursor = Cursors.Default
        MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), Evlevan.LoadResString(917))
        If Not oRs Is Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        oRs = Nothing

    End Sub

    Private Sub LaddaIntäkter()
        ' Income view. No dialog is shown; rows are chosen by transaction code (Kod) within the
        ' business and date range.
        On Error GoTo LaddaIntäkterError

        ' Filter code 8 marks the income selection.
        intLoadedFilter = 8
        dgvJournal.Visible = False

        ' The totals are reset at once, because there is no cancel path here.
        dblPlus = 0
        dblMinus = 0

        Dim strSQL As String
        ' The NO customer uses a single code. All other customers use five codes joined with OR.
        If Evlevan.gsKund = "NO" Then
            strSQL = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
            strSQL = strSQL & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
            strSQL = strSQL & " Kod = 11001 and "
            strSQL = strSQL & "Business_ID=" & Val(Evlevan.gsBusiness_ID) & " and "
            strSQL = strSQL & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
            strSQL = strSQL & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
            strSQL = strSQL & "order by transid"
        Else
            strSQL = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
            strSQL = strSQL & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
            ' The parentheses keep the OR list grouped before the AND conditions that follow.
            ' Str(CShort(12001)) yields " 12001" with a leading space, which the SQL text
            ' tolerates.
            strSQL = strSQL & "(Kod = "
            strSQL = strSQL & Str(CShort(12001)) & " OR Kod = "
            strSQL = strSQL & Str(CShort(12004)) & " OR Kod = "
            strSQL = strSQL & Str(CShort(12002)) & " OR Kod = "
            strSQL = strSQL & Str(CShort(12003)) & " OR Kod = "
            strSQL = strSQL & Str(CShort(12005)) & ") and "
            strSQL = strSQL & "Business_ID=" & Val(Evlevan.gsBusiness_ID) & " and "
            strSQL = strSQL & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
            strSQL = strSQL & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
            strSQL = strSQL & "order by transid"
        End If

        Dim oRs As New ADODB.Recordset
        ' Static, read-only cursor, so RecordCount can size the progress bar.
        oRs.Open(strSQL, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)


        Dim dt As DataTable = GetDataTable(oRs)

        Me.dgvJournal.DataSource = dt
        Me.dgvJournal.Visible = True

        ProgressBar1.Minimum = 0
        If Not oRs.EOF Then
            ProgressBar1.Maximum = oRs.RecordCount
        End If
        ProgressBar1.Value = 0
        Dim tblIDen As Short = 0
        Dim lngRowNr As Object
        lngRowNr = 1
        Dim i As Integer = 1
        Dim sDatum As String

        ProgressBar1.Visible = True
        i = i + 1
        Dim dd, mm As New VB6.FixedLengthString(2)
        Dim yyyy As New VB6.FixedLengthString(4)

        Dim lngProsentSaldoFillColor As Integer

        Do While Not oRs.EOF
            ' This view has no Makulering case: rows are either Lime for KontoID 0 or colour 0.
            If Val(BNum(oRs.Fields("KontoID").Value)) = 0 Then
                lngProsentSaldoFillColor = System.Drawing.ColorTranslator.ToOle(Color.Lime) 'Color for pers. konto and deposition transactions
            Else
                lngProsentSaldoFillColor = 0 'Regular Color 
            End If

            Select Case Evlevan.gsKund
                Case "NO"
                    'För Norge

                    dd.Value = VB.Right(oRs.Fields("Datum").Value, 2)
                    ' Same dd.mm.yyyy rebuild from yyyymmdd text as in the account view.
                    mm.Value = Mid(oRs.Fields("Datum").Value, 5, 2)
                    yyyy.Value = VB.Left(oRs.Fields("Datum").Value, 4)

                    sDatum = dd.Value & "." & mm.Value & "." & yyyy.Value

                    If Not IsDBNull(oRs.Fields("Kvittointervall").Value) Then
                    End If

                    If Not IsDBNull(oRs.Fields("Kvittointervall").Value) Then
                    Else
                    End If

                    If BStr(oRs.Fields("KontoID").Value) & " - " & BStr(oRs.Fields("KontoBenamning").Value) <> "0 -" Then
                    End If

                    ' Income amounts are split by sign into the shared totals, with zero counted
                    ' in dblPlus.
                    If oRs.Fields("Belopp").Value < 0 Then
                        dblMinus = dblMinus + oRs.Fields("Belopp").Value
                    Else
                        dblPlus = dblPlus + oRs.Fields("Belopp").Value
                        If (lngProsentSaldoFillColor = System.Drawing.ColorTranslator.ToOle(Color.Cyan) Or _
                            lngProsentSaldoFillColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)) And _
                            oRs.Fields("Belopp").Value = 0 Then
                        Else
                        End If
                    End If
                Case Else
                    'För alla andra länder
                    If BStr(oRs.Fields("KontoID").Value) & " - " & BStr(oRs.Fields("KontoBenamning").Value) <> "0 -" Then
                    End If

                    If Not IsDBNull(oRs.Fields("Kvittointervall").Value) Then
                    End If

                    If Not IsDBNull(oRs.Fields("Kvittointervall").Value) Then
                    Else
                    End If

                    If oRs.Fields("Belopp").Value < 0 Then
                        dblMinus = dblMinus + oRs.Fields("Belopp").Value
                    Else
                        dblPlus = dblPlus + oRs.Fields("Belopp").Value
                        If lngProsentSaldoFillColor = (System.Drawing.ColorTranslator.ToOle(Color.Lime)) And _
                            oRs.Fields("Belopp").Value = 0 Then
                        Else
                        End If
                    End If

            End Select

            lngRowNr = lngRowNr + 1
            oRs.MoveNext()

            i = i + 1
            ProgressBar1.Value = ProgressBar1.Value + 1
        Loop

        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        oRs.Close()
        oRs = Nothing

        sSenasteSql = strSQL
        ' The label here is fixed text, since no number was chosen.
        sUrval = "Intäkter"

        Exit Sub

' Same recovery as the other loaders.
LaddaIntäkterError:
        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        Me.Cursor = Cursors.Default
        MsgBox(Str(Err.Number) & " " & Err.Description, CType(11, MsgBoxStyle), Evlevan.LoadResString(917))
        If Not oRs Is Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        oRs = Nothing

    End Sub

End Class
End Namespace
