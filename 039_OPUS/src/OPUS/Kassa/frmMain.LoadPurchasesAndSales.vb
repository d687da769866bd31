' Fills the journal grid dgvJournal with transreg rows for one group of Kod values. Each loader
' filters on the current Business_ID and the inclusive date range from SSDateComboFrom and
' SSDateComboTom, and orders the rows by transid. It then walks the same recordset to split Belopp
' into the form fields dblPlus and dblMinus while ProgressBar1 counts the rows. Each loader writes
' intLoadedFilter first and sSenasteSql and sUrval last, so these fields show which group is
' loaded. Any runtime error jumps to the routine's own handler, which restores the controls and
' reports the error.
Imports OPUS.UI.General
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace OPUS.Kassa
Partial Friend Class frmMain
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Loads the group made of Kod 2001 to 2005 and 5501 to 5505, marks it as filter 2 and labels
    ''' it "Inköp".
    ''' </summary>
    Private Sub LaddaInköp()
        On Error GoTo LadaInköp_Error

        ' This is set before anything can fail. After an error the field already says 2, while
        ' sSenasteSql and sUrval still hold the previous load.
        intLoadedFilter = 2

        dgvJournal.Visible = False

        ' The totals are reset here so that each load starts from zero instead of adding to the
        ' rows of an earlier load.
        dblPlus = 0
        dblMinus = 0

        Dim rs As ADODB.Recordset
        Dim sSql As String
        Dim i As Short
        Dim lRad As Integer
        Dim lColor As Integer
        Dim SaldoTid As DateTime

        ' Str gives positive numbers a leading space, so Str(2001) becomes " 2001" and the text
        ' reads "Kod =  2001", which SQL accepts. Val turns a non-numeric gsBusiness_ID into 0.
        ' Both dates become eight-digit yyyymmdd text, so text comparison follows calendar order,
        ' and both bounds are inclusive.
        sSql = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
        sSql = sSql & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
        sSql = sSql & "(Kod = " & Str(2001)
        sSql = sSql & " OR Kod = " & Str(5501)
        sSql = sSql & " OR Kod = " & Str(2004)
        sSql = sSql & " OR Kod = " & Str(5504)
        sSql = sSql & " OR Kod = " & Str(2002)
        sSql = sSql & " OR Kod = " & Str(5502)
        sSql = sSql & " OR Kod = " & Str(2003)
        sSql = sSql & " OR Kod = " & Str(5503)
        sSql = sSql & " OR Kod = " & Str(2005)
        sSql = sSql & " OR Kod = " & Str(5505) & ") and "
        sSql = sSql & "Business_ID=" & Val(Evlevan.gsBusiness_ID) & " and "
        sSql = sSql & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
        sSql = sSql & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
        sSql = sSql & "order by transid"

        ' A static read-only cursor gives a real RecordCount for the progress bar and a fixed set
        ' of rows for both the grid and the loop.
        rs = New ADODB.Recordset
        rs.Open(sSql, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        Dim dt As DataTable
        dt = GetDataTable(rs)
        dgvJournal.DataSource = dt
        dgvJournal.Visible = True


        i = 0
        lRad = 1
        ' Maximum is set only when rows exist. With an empty result it keeps its old value, Value
        ' goes back to 0 and the loop never runs. With N rows, the loop adds 1 per row and ends
        ' with Value = N = Maximum.
        ProgressBar1.Minimum = 0
        If rs.EOF = False Then
            ProgressBar1.Maximum = rs.RecordCount
        End If
        ProgressBar1.Value = 0

        Dim lRad4 As Integer
        lRad4 = 1
        ProgressBar1.Visible = True
        lRad4 = lRad4 + 1
        Dim sOut As String
        ' A FixedLengthString pads or cuts each value to its length. A datum in the form YYYYMMDD
        ' therefore becomes DD.MM.YYYY in sOut, built from the last two characters, characters
        ' five and six, and the first four.
        Dim sDay As New VB6.FixedLengthString(2)
        Dim sMonth As New VB6.FixedLengthString(2)
        Dim sYear As New VB6.FixedLengthString(4)

        Do While rs.EOF = False

            ' KontoID 0 marks the row with the OLE value of Lime. ToOle stores RGB(0,255,0) in BGR
            ' order, giving 65280. Any other account gives 0.
            If BNum(rs.Fields("KontoID").Value) = 0 Then
                lColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)
            Else
                lColor = 0
            End If

            ' The "NO" branch also builds sOut from Datum. Both branches add the amounts to the
            ' totals in the same way.
            Select Case Evlevan.gsKund

                Case "NO"

                    sDay.Value = Strings.Right(rs.Fields("Datum").Value, 2)
                    sMonth.Value = Mid(rs.Fields("Datum").Value, 5, 2)
                    sYear.Value = Strings.Left(rs.Fields("Datum").Value, 4)
                    sOut = sDay.Value & "." & sMonth.Value & "." & sYear.Value

                    If Not IsDBNull(rs.Fields("Kvittointervall").Value) Then
                    End If

                    If Not IsDBNull(rs.Fields("Kvittointervall").Value) Then
                    Else
                    End If

                    If (BStr(rs.Fields("KontoID").Value) & " - " & BStr(rs.Fields("KontoBenamning").Value)) <> "0 -" Then
                    End If

                    ' Negative amounts go into dblMinus and zero or positive amounts into dblPlus.
                    ' For amounts 100, -40 and 0 this gives dblPlus = 100 and dblMinus = -40. The
                    ' zero is counted on the plus side but adds nothing.
                    If rs.Fields("Belopp").Value < 0 Then
                        dblMinus = dblMinus + rs.Fields("Belopp").Value
                    Else
                        dblPlus = dblPlus + rs.Fields("Belopp").Value

                        'Kolla om det är ett manuellt kvitto som ligger i LKL
                        If (lColor = System.Drawing.ColorTranslator.ToOle(Color.Cyan) Or lColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)) And rs.Fields("Belopp").Value = 0 Then
                        Else
                        End If
                    End If

                Case Else

                    If (BStr(rs.Fields("KontoID").Value) & " - " & BStr(rs.Fields("KontoBenamning").Value)) <> "0 -" Then
                    End If

                    If Not IsDBNull(rs.Fields("Kvittointervall").Value) Then
                    End If

                    If Not IsDBNull(rs.Fields("Kvittointervall").Value) Then
                    Else
                    End If

                    If rs.Fields("Belopp").Value < 0 Then
                        dblMinus = dblMinus + rs.Fields("Belopp").Value
                    Else
                        dblPlus = dblPlus + rs.Fields("Belopp").Value

                        'Kolla om det är ett manuellt kvitto som ligger i LKL
                        If lColor = System.Drawing.ColorTranslator.ToOle(Color.Lime) And rs.Fields("Belopp").Value = 0 Then
                        Else
                        End If
                    End If

            End Select

            lRad = lRad + 1

            ' MoveNext is what brings the loop to EOF. If it were left out, the loop would never
            ' end.
            rs.MoveNext()

            lRad4 = lRad4 + 1

            ProgressBar1.Value = ProgressBar1.Value + 1

        Loop

        ProgressBar1.Visible = False
        dgvJournal.Visible = True

        ' Only the recordset is closed here. The grid keeps the DataTable built from it.
        rs.Close()
        rs = Nothing

        ' These fields are written only after the loop finishes. A failed load therefore leaves
        ' the query text and label of the last load that worked.
        sSenasteSql = sSql
        sUrval = "Inköp"

        Exit Sub

' Any runtime error in the routine lands here. The handler hides the progress bar, shows the grid,
' resets the cursor and shows the error number and description.
LadaInköp_Error:
        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox(Str(Err.Number) & " " & Err.Description, 8 + 3, Evlevan.LoadResString(917))

        ' rs is Nothing if the failure came before New, and it may be unopened if Open failed.
        ' Calling Close on a closed ADO recordset raises a new error, and an error raised inside
        ' this handler would not be caught by it.
        If Not rs Is Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        rs = Nothing
    End Sub
    ''' <summary>
    ''' Follows the same flow as LaddaInköp for Kod 1001 to 1005 and 5001 to 5005, marked as filter
    ''' 1 and labeled "Försäljning". It has no per-customer branch.
    ''' </summary>
    Private Sub LaddaFörsäljning()
        On Error GoTo LadaFörsäljning_Error
        Dim rs As ADODB.Recordset
        Dim sSql As String
        Dim i As Short
        Dim lRad As Integer
        Dim lColor As Integer
        Dim SaldoTid As DateTime

        ' As in the other loaders, this is set before the query runs and stays set even if the
        ' load fails.
        intLoadedFilter = 1

        dgvJournal.Visible = False
        dblPlus = 0
        dblMinus = 0

        sSql = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
        sSql = sSql & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
        sSql = sSql & "(Kod = " & Str(1001)
        sSql = sSql & " OR Kod = " & Str(5001)
        sSql = sSql & " OR Kod = " & Str(1004)
        sSql = sSql & " OR Kod = " & Str(5004)
        sSql = sSql & " OR Kod = " & Str(1002)
        sSql = sSql & " OR Kod = " & Str(5002)
        sSql = sSql & " OR Kod = " & Str(1003)
        sSql = sSql & " OR Kod = " & Str(5003)
        sSql = sSql & " OR Kod = " & Str(1005)
        sSql = sSql & " OR Kod = " & Str(5005) & ") and "
        sSql = sSql & "Business_ID=" & Val(Evlevan.gsBusiness_ID) & " and "
        sSql = sSql & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
        sSql = sSql & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
        sSql = sSql & "order by transid"

        rs = New ADODB.Recordset
        rs.Open(sSql, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        Dim dt As DataTable
        dt = GetDataTable(rs)
        dgvJournal.DataSource = dt
        dgvJournal.Visible = True


        i = 0
        lRad = 1
        ProgressBar1.Minimum = 0
        If rs.EOF = False Then
            ProgressBar1.Maximum = rs.RecordCount
        End If
        ProgressBar1.Value = 0

        ' Counts the rows as they are read.
        Dim lRad4 As Integer
        lRad4 = 1
        ProgressBar1.Visible = True
        lRad4 = lRad4 + 1

        Do While rs.EOF = False

            ' Lime is tested first, so a row with account 0 whose text begins with "Makulering"
            ' stays Lime. The text test compares the first ten characters, which is the full
            ' length of "Makulering", and it is case-sensitive.
            If Val(BNum(rs.Fields("KontoID").Value)) = 0 Then
                lColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)
            ElseIf Strings.Left(BStr(rs.Fields("Text").Value), 10) = "Makulering" Then
                lColor = System.Drawing.ColorTranslator.ToOle(Color.Yellow)
            Else
                lColor = 0
            End If

            If (BStr(rs.Fields("KontoID").Value) & " - " & BStr(rs.Fields("KontoBenamning").Value)) <> "0 -" Then
            End If

            If Not IsDBNull(rs.Fields("Kvittointervall").Value) Then
            End If

            If Not IsDBNull(rs.Fields("Kvittointervall").Value) Then

            Else

            End If

            ' The split works as in the purchase loader: negatives go into dblMinus, zero and
            ' positives into dblPlus.
            If rs.Fields("Belopp").Value < 0 Then
                dblMinus = dblMinus + rs.Fields("Belopp").Value
            Else
                dblPlus = dblPlus + rs.Fields("Belopp").Value

                'Kolla om det är ett manuellt kvitto som ligger i LKL
                If lColor = System.Drawing.ColorTranslator.ToOle(Color.Lime) And rs.Fields("Belopp").Value = 0 Then

                Else

                End If
            End If

            lRad = lRad + 1
            ' This advances the recordset toward EOF, which is the loop's only exit.
            rs.MoveNext()

            lRad4 = lRad4 + 1

            ProgressBar1.Value = ProgressBar1.Value + 1

        Loop

        ProgressBar1.Visible = False
        dgvJournal.Visible = True

        ' The recordset is closed once the totals are done. dgvJournal still holds its own
        ' DataTable.
        rs.Close()
        rs = Nothing

        sSenasteSql = sSql
        ' This label is stored together with the query text only on success.
        sUrval = "Försäljning"

        Exit Sub

' The handler works like the one in LaddaInköp and leaves intLoadedFilter at 1 even after a
' failure.
LadaFörsäljning_Error:
        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox(Str(Err.Number) & " " & Err.Description, 8 + 3, Evlevan.LoadResString(917))

        If Not rs Is Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        rs = Nothing

    End Sub
    ''' <summary>
    ''' Loads only the five codes 4001 to 4005, marked as filter 4 and labeled "Insättning
    ''' Centralt", with the same "NO" branch as LaddaInköp.
    ''' </summary>
    Private Sub LaddaCentralt()
        On Error GoTo LadaCentralt_Error

        intLoadedFilter = 4

        dgvJournal.Visible = False

        dblPlus = 0
        dblMinus = 0

        Dim rs As ADODB.Recordset
        Dim sSql As String
        Dim i As Short
        Dim lRad As Integer
        Dim lColor As Integer
        Dim SaldoTid As DateTime

        sSql = "SELECT status, datum, kontoid, kvittoid, text, belopp, AvstamningsID, "
        sSql = sSql & "ExportID, OverforingsID, KontoBenamning, Kvittointervall FROM transreg where "
        sSql = sSql & "(Kod = " & Str(4001)
        sSql = sSql & " OR Kod = " & Str(4004)
        sSql = sSql & " OR Kod = " & Str(4002)
        sSql = sSql & " OR Kod = " & Str(4003)
        sSql = sSql & " OR Kod = " & Str(4005) & ") and "
        ' The query text is built the same way as in the other loaders, with the same Str spacing,
        ' Val conversion and inclusive yyyymmdd bounds.
        sSql = sSql & "Business_ID=" & Val(Evlevan.gsBusiness_ID) & " and "
        sSql = sSql & "datum >= '" & VB6.Format(SSDateComboFrom.Value, "yyyymmdd") & "' "
        sSql = sSql & "and datum <= '" & VB6.Format(SSDateComboTom.Value, "yyyymmdd") & "' "
        sSql = sSql & "order by transid"

        rs = New ADODB.Recordset
        rs.Open(sSql, Evlevan.ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        Dim dt As DataTable
        dt = GetDataTable(rs)
        dgvJournal.DataSource = dt
        dgvJournal.Visible = True


        ' The progress bar is set up here before the counters. Both are ready before the loop, so
        ' their order does not change the result.
        ProgressBar1.Minimum = 0
        If rs.EOF = False Then
            ProgressBar1.Maximum = rs.RecordCount
        End If
        ProgressBar1.Value = 0

        i = 0
        lRad = 1

        ' Counts the rows as they are read.
        Dim lRad4 As Integer
        lRad4 = 1
        ProgressBar1.Visible = True
        lRad4 = lRad4 + 1
        Dim sOut As String
        Dim sDay As New VB6.FixedLengthString(2)
        Dim sMonth As New VB6.FixedLengthString(2)
        Dim sYear As New VB6.FixedLengthString(4)

        Do While rs.EOF = False

            ' Here Val wraps BNum as it does in LaddaFörsäljning, so account 0 again gives Lime
            ' (65280) and any other account gives 0.
            If Val(BNum(rs.Fields("KontoID").Value)) = 0 Then
                lColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)
            Else
                lColor = 0
            End If

            Select Case Evlevan.gsKund

                Case "NO"

                    sDay.Value = Strings.Right(rs.Fields("Datum").Value, 2)
                    sMonth.Value = Mid(rs.Fields("Datum").Value, 5, 2)
                    sYear.Value = Strings.Left(rs.Fields("Datum").Value, 4)
                    sOut = sDay.Value & "." & sMonth.Value & "." & sYear.Value

                    If Not IsDBNull(rs.Fields("Kvittointervall").Value) Then
                    End If

                    If Not IsDBNull(rs.Fields("Kvittointervall").Value) Then
                    Else
                    End If

                    If (BStr(rs.Fields("KontoID").Value) & " - " & BStr(rs.Fields("KontoBenamning").Value)) <> "0 -" Then
                    End If

                    ' For the "NO" branch, negative amounts add to dblMinus and zero or positive
                    ' amounts to dblPlus.
                    If rs.Fields("Belopp").Value < 0 Then
                        dblMinus = dblMinus + rs.Fields("Belopp").Value
                    Else
                        dblPlus = dblPlus + rs.Fields("Belopp").Value

                        'Kolla om det är ett manuellt kvitto som ligger i LKL
                        If (lColor = System.Drawing.ColorTranslator.ToOle(Color.Cyan) Or lColor = System.Drawing.ColorTranslator.ToOle(Color.Lime)) And rs.Fields("Belopp").Value = 0 Then

                        Else

                        End If
                    End If

                Case Else

                    If (BStr(rs.Fields("KontoID").Value) & " - " & BStr(rs.Fields("KontoBenamning").Value)) <> "0 -" Then
                    End If

                    If Not IsDBNull(rs.Fields("Kvittointervall").Value) Then
                    End If

                    If Not IsDBNull(rs.Fields("Kvittointervall").Value) Then
                    Else
                    End If

                    ' The other customers follow the same sign rule, so the totals do not depend
                    ' on gsKund.
                    If rs.Fields("Belopp").Value < 0 Then
                        dblMinus = dblMinus + rs.Fields("Belopp").Value
                    Else
                        dblPlus = dblPlus + rs.Fields("Belopp").Value

                        'Kolla om det är ett manuellt kvitto som ligger i LKL
                        If lColor = System.Drawing.ColorTranslator.ToOle(Color.Lime) And rs.Fields("Belopp").Value = 0 Then

                        Else

                        End If
                    End If

            End Select

            lRad = lRad + 1
            ' Each pass moves one row forward and then raises ProgressBar1 by one, keeping Value
            ' equal to the number of rows read.
            rs.MoveNext()

            lRad4 = lRad4 + 1

            ProgressBar1.Value = ProgressBar1.Value + 1

        Loop

        ProgressBar1.Visible = False
        dgvJournal.Visible = True

        rs.Close()
        rs = Nothing

        sSenasteSql = sSql
        sUrval = "Insättning Centralt"

        Exit Sub

' The handler restores the grid, progress bar and cursor as the other loaders do, then closes rs
' only if it is open.
LadaCentralt_Error:
        ProgressBar1.Visible = False
        dgvJournal.Visible = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox(Str(Err.Number) & " " & Err.Description, 8 + 3, Evlevan.LoadResString(917))

        If Not rs Is Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        rs = Nothing

    End Sub

    Private Sub LaddaOpus()

    End Sub

End Class
End Namespace
