' Loads the SExport rows for the transfer id in msOverforingsId into arrGrid, one grid row per
' record, and returns the first and last Datum read through the ByRef dates. A second query on the
' same command sums the same fields, and those totals become the SS column footers. Row cells and
' footers use the same column numbers, so column 4 gets a computed total in both places. The
' grid's DataTable is bound to SS only after the footers are set, so SS shows the new rows only
' when both queries return data.
Imports OPUS.UI.General
Imports OPUS.Rome.Service
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frmOmsetn
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' date1 gets the Datum of the first record read and date2 that of the last, in whatever order
	''' the query returns them, since it has no ORDER BY; when there are no rows both are left as
	''' passed in.
	''' </summary>
	Private Sub SwedishHistory(ByRef date1 As Date, ByRef date2 As Date)
		' Any runtime error, such as a field value that cannot be added or formatted, lets
		' execution carry on with the next statement, so a failing cell is left unset and the loop
		' keeps going.
		On Error Resume Next
        Dim iCount As Integer
        Dim rs As Recordset
        Dim SQL As String
        Dim startDate As Boolean
        Dim cmd As ADODB.Command
        rs = New Recordset
        ' A client-side cursor keeps the rows readable after the connection is detached a few
        ' lines below.
        rs.CursorLocation = CursorLocationEnum.adUseClient
        SQL = "SELECT * from  SExport Where Overforingsid=?"
        cmd = New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = SQL
        ' The parameter stays appended to cmd, so the totals query later reuses this same value
        ' for its "?" without appending it again.
        cmd.Parameters.Append(cmd.CreateParameter("Overforingsid", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, msOverforingsId))
        rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        rs.ActiveConnection = Nothing

        ' The status text is set before the row check, so it shows the transfer id even when the
        ' warning below ends the method.
        SS.Text = LoadResString(3303) & msOverforingsId

        ' Starting at -1 makes the first increment in the loop give row index 0.
        iCount = -1

        ' With no rows the method warns and leaves before arrGrid is cleared, so the grid's
        ' earlier contents and footers stay in place.
        If rs.EOF Then
            UserMessage.ShowWarning(Me, LoadResString(3304))
            Exit Sub
        End If

        arrGrid.Clear()


        ' <CORE-8740>
        If Not rs.EOF Then
            iCount = -1

            Do While Not rs.EOF
                iCount = (iCount + 1)
                arrGrid.AppendRows()

                ' startDate starts as False, so only the first record sets date1, while date2 is
                ' overwritten on every record and ends as the last one.
                If Not startDate Then
                    date1 = rs.Fields("Datum").Value
                    startDate = True
                End If

                date2 = rs.Fields("Datum").Value

                arrGrid(iCount, 2) = CStr(rs.Fields("Datum").Value)
                ' Column 4 holds Arvode + Moms1 + Moms2 + Forsaljning. For example 1000 + 250 + 0
                ' + 200 gives 1450, which the "Standard" format shows with a thousands separator
                ' and two decimals, such as 1,450.00 under the current culture.
                arrGrid(iCount, 4) = VB6.Format(rs.Fields("Arvode").Value + rs.Fields("Moms1").Value + rs.Fields("Moms2").Value + rs.Fields("Forsaljning").Value, "Standard")
                arrGrid(iCount, 6) = VB6.Format(rs.Fields("KontInbet").Value, "Standard")
                arrGrid(iCount, 7) = VB6.Format(rs.Fields("KortInbet").Value, "Standard")
                arrGrid(iCount, 9) = VB6.Format(rs.Fields("Utestaende").Value, "Standard")
                arrGrid(iCount, 10) = VB6.Format(rs.Fields("BankGiroInbet").Value, "Standard")
                arrGrid(iCount, 11) = VB6.Format(rs.Fields("PostGiroInbet").Value, "Standard")
                arrGrid(iCount, 12) = VB6.Format(rs.Fields("FinAvg").Value, "Standard")
                arrGrid(iCount, 13) = VB6.Format(rs.Fields("Avskrivningar").Value, "Standard")
                arrGrid(iCount, 14) = VB6.Format(rs.Fields("Tekniker").Value, "Standard")
                ' Forsaljning appears on its own here and is also part of the column 4 total.
                arrGrid(iCount, 15) = VB6.Format(rs.Fields("Forsaljning").Value, "Standard")
                arrGrid(iCount, 20) = VB6.Format(rs.Fields("Landsting").Value, "Standard")
                arrGrid(iCount, 22) = VB6.Format(rs.Fields("FK_Andel").Value, "Standard")
                arrGrid(iCount, 23) = VB6.Format(rs.Fields("Ranta").Value, "Standard")
                arrGrid(iCount, 24) = VB6.Format(rs.Fields("CashKortInbet").Value, "Standard")
                arrGrid(iCount, 25) = VB6.Format(rs.Fields("Fakturerat").Value, "Standard")
                arrGrid(iCount, 26) = VB6.Format(rs.Fields("CentrInbet").Value, "Standard")
                arrGrid(iCount, 27) = VB6.Format(rs.Fields("Moms1").Value, "Standard")
                arrGrid(iCount, 28) = VB6.Format(rs.Fields("Moms2").Value, "Standard")
                arrGrid(iCount, 29) = VB6.Format(rs.Fields("AnBet").Value, "Standard")
                arrGrid(iCount, 30) = VB6.Format(rs.Fields("InbetMFaktura").Value, "Standard")
                arrGrid(iCount, 31) = VB6.Format(rs.Fields("FaktureratFK").Value, "Standard")
                arrGrid(iCount, 32) = VB6.Format(rs.Fields("BetalningFK").Value, "Standard")
                arrGrid(iCount, 33) = VB6.Format(rs.Fields("AvskrivningarFK").Value, "Standard")

                'Move to the next row
                rs.MoveNext()
            Loop
        End If


        'Close the Recordset object
        If rs.State <> 0 Then rs.Close()


        'Create the SQL string
        SQL = "SELECT " + "Sum(AnBet) as SumofAnBet " + ",Sum(InbetMFaktura) as SumofInbetMFaktura " + _
        ",Sum(FaktureratFK) as SumofFaktureratFK " + ",Sum(BetalningFK) as SumofBetalningFK " + _
        ",Sum(AvskrivningarFK) as SumofAvskrivningarFK " + ",Sum(Landsting) AS SumOfLandsting, " + "Sum(Arvode) AS SumOfArvode, " + "Sum(Moms1) AS SumOfMoms1, " + "Sum(Moms2) AS SumOfMoms2, " + "Sum(FK_Andel) AS SumOfFK_Andel, " + "Sum(Ranta) AS SumOfRanta, " + "Sum(KontInbet) AS SumOfKontInbet, " + "Sum(KortInbet) AS SumOfKortInbet, " + "Sum(Forsaljning) AS SumOfForsaljning, " + "Sum(Avskrivningar) AS SumOfAvskrivningar, " + "Sum(CashKortInbet) AS SumOfCashKortInbet, " + "Sum(CentrInbet) AS SumOfCentrInbet, " + "Sum(Tekniker) AS SumOfTekniker, " + "Sum(PostGiroInbet) AS SumOfPostGiroInbet, " + "Sum(BankGiroInbet) AS SumOfBankGiroInbet, " + "Sum(Utestaende) AS SumOfUtestaende, " + "Sum(FinAvg) AS SumOfFinAvg, " + "Sum(Arvode) AS SumOfArvode1, " + "Sum(Fakturerat) AS SumOfFakturerat " + "FROM SExport Where Overforingsid=?"


        ' Only the text changes; cmd still carries the parameter appended earlier, so the sums
        ' cover the same transfer id as the rows.
        cmd.CommandText = SQL
        ' A forward-only cursor is enough because the single totals row is read once.
        rs.Open(cmd, , CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)


        ' Without a totals row the method warns and leaves before binding, so the rows filled
        ' above are not shown in SS.
        If rs.EOF Then
            UserMessage.ShowWarning(Me, LoadResString(3305))
            Exit Sub
        End If

        With SS
            ' The footer builds the same four-part total as the row cells in column 4, here using
            ' the summed fields.
            .Columns(4).FooterText = VB6.Format(rs.Fields("SumOfArvode").Value + rs.Fields("SumOfMoms1").Value + rs.Fields("SumOfMoms2").Value + rs.Fields("SumOfForsaljning").Value, "Standard")
            .Columns(6).FooterText = VB6.Format(rs.Fields("SumOfKontInbet").Value, "Standard")
            .Columns(7).FooterText = VB6.Format(rs.Fields("SumOfKortInbet").Value, "Standard")
            .Columns(9).FooterText = VB6.Format(rs.Fields("SumOfUtestaende").Value, "Standard")
            .Columns(10).FooterText = VB6.Format(rs.Fields("SumOfBankGiroInbet").Value, "Standard")
            .Columns(11).FooterText = VB6.Format(rs.Fields("SumOfPostGiroInbet").Value, "Standard")
            .Columns(12).FooterText = VB6.Format(rs.Fields("SumOfFinAvg").Value, "Standard")
            .Columns(13).FooterText = VB6.Format(rs.Fields("SumOfAvskrivningar").Value, "Standard")
            .Columns(14).FooterText = VB6.Format(rs.Fields("SumOfTekniker").Value, "Standard")
            .Columns(15).FooterText = VB6.Format(rs.Fields("SumOfForsaljning").Value, "Standard")
            .Columns(20).FooterText = VB6.Format(rs.Fields("SumOfLandsting").Value, "Standard")
            .Columns(22).FooterText = VB6.Format(rs.Fields("SumOfFK_Andel").Value, "Standard")
            .Columns(23).FooterText = VB6.Format(rs.Fields("SumOfRanta").Value, "Standard")
            .Columns(24).FooterText = VB6.Format(rs.Fields("SumOfCashKortInbet").Value, "Standard")
            .Columns(25).FooterText = VB6.Format(rs.Fields("SumOfFakturerat").Value, "Standard")
            .Columns(26).FooterText = VB6.Format(rs.Fields("SumOfCentrInbet").Value, "Standard")
            .Columns(27).FooterText = VB6.Format(rs.Fields("SumOfMoms1").Value, "Standard")
            .Columns(28).FooterText = VB6.Format(rs.Fields("SumOfMoms2").Value, "Standard")
            .Columns(29).FooterText = VB6.Format(rs.Fields("SumOfAnBet").Value, "Standard")
            .Columns(30).FooterText = VB6.Format(rs.Fields("SumOfInbetMFaktura").Value, "Standard")
            .Columns(31).FooterText = VB6.Format(rs.Fields("SumOfFaktureratFK").Value, "Standard")
            .Columns(32).FooterText = VB6.Format(rs.Fields("SumOfBetalningFK").Value, "Standard")
            .Columns(33).FooterText = VB6.Format(rs.Fields("SumOfAvskrivningarFK").Value, "Standard")

            ' <CORE-8740>
            .DataSource = arrGrid.DataTable
        End With

        'Close the Recordset object
        rs.Close()

        'Set the Recordset object variables to nothing

        rs = Nothing
    End Sub

End Class
