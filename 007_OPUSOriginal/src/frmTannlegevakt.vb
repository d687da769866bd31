' Shows the fees booked for one clinic (pubCID) within a date and time window, with one grid row
' per patient. HentData reads Journal rows ordered by patient ID and adds each fee to a column
' chosen by its code and the patient's group, which GetGruppe and GetPatGruppe work out. It then
' writes the column totals into the footers and puts the fee total into txtSum. A change to txtSum
' or to the percent, guarantee or amount boxes runs Calculate, which derives a wage and a grand
' total. iniTDBGrid must run before HentData, and printing uses the start date saved by the last
' successful fetch.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1TrueDBGrid
Imports OPUS.Rome.Service
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.BusinessLogic

Friend Class frmTannlegevakt
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the rows behind TDBGrid. iniTDBGrid appends its columns once, in the order GridCons
    ''' names, and HentData clears and refills the rows on each fetch.
    ''' </summary>
    Private arrGrid As New OPUSXarrayDB

    ''' <summary>
    ''' The start date of the rows now in the grid, set by each successful fetch.
    ''' </summary>
    Private dHentetDato As Date

    ''' <summary>
    ''' Column indexes shared by arrGrid and TDBGrid, matching the AppendColumn order in iniTDBGrid.
    ''' cCol has the same value 7 as cHonFrittK and is used as the divisor for column widths in
    ''' ResizeTDBGrid.
    ''' </summary>
    Private Enum GridCons
        cPID = 0
        cNavn = 1
        cHon = 2
        cKont = 3
        cKort = 4
        cFakt = 5
        cUfakt = 6
        cHonFrittK = 7
        cCol = 7
    End Enum

	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
		On Error Resume Next
		Me.Close()
    End Sub

    Private Sub cboDato_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

	Private Sub cboDato_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

	End Sub

	''' <summary>
	''' The order matters: the date format and time window are set before the columns exist, and the
	''' columns exist before HentData fills them. Any error jumps to the handler, which clears it
	''' without a message.
	''' </summary>
	Private Sub frmTannlegevakt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrorHandler

		Translate()

        FormatMSDate(CType(Me.cboDato, UI.General.OpusDateTimePicker))
		' When this changes the check state it raises optVakt_CheckedChanged, which fills txtTid
		' with 11:00 and 18:00 for HentData to read as the window.
		optVakt(1).Checked = True

		iniTDBGrid()
		HentData()

		Exit Sub

ErrorHandler: 
        Err.Clear()
	End Sub

	Private Sub frmTannlegevakt_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		On Error Resume Next

		' Layout is worked out in twips through the VB6 conversions. The grid keeps the same
		' margin on both sides, and its height is the client height less pic(11), Frame1 and
		' Frame3 and 200 twips of spacing.
		TDBGrid.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(TDBGrid.Left) * 2)
		TDBGrid.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - 200 - VB6.PixelsToTwipsY(pic(11).Height) - VB6.PixelsToTwipsY(Frame1.Height) - VB6.PixelsToTwipsY(Frame3.Height))
		Frame3.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(Frame3.Left) * 2)
		Frame1.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(Frame1.Left) * 2)
		Frame1.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(Frame1.Height) - 500)

		' Column widths depend on the new grid width, so they are recomputed here.
		ResizeTDBGrid()
        ' The buttons form a chain from the right edge: AvbrytPB sits 220 twips in, VelgPB 200 to
        ' its left, cmdPrint 200 further left, and img(2) 300 left of that.
        AvbrytPB.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - 220 - VB6.PixelsToTwipsX(AvbrytPB.Width))
        VelgPB.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(AvbrytPB.Left) - 200 - VB6.PixelsToTwipsX(VelgPB.Width))
        Me.cmdPrint.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(VelgPB.Left) - 200 - VB6.PixelsToTwipsX(Me.cmdPrint.Width))
        img(2).Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.cmdPrint.Left) - 300 - VB6.PixelsToTwipsX(img(2).Width))
    End Sub

	Private Sub img_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles img.Click
		Dim Index As Short = img.GetIndex(eventSender)

		On Error Resume Next

		' Any img element exports the current grid contents to Excel, and errors are ignored.
		TDBExportExcel(TDBGrid)
    End Sub

    ''' <summary>
    ''' PID is added with width 0 and flagged hidden so the patient key stays in the row without
    ''' being shown. The six amount columns are Decimal. Footers are switched on here, and HentData
    ''' later fills them with totals.
    ''' </summary>
    Private Sub iniTDBGrid()
        Try
            Dim kolBredde As Integer = 60

            arrGrid.AppendColumn("PID", GetType(String), 0)
            arrGrid.DataColumn(0).ExtendedProperties("Visible") = False
            arrGrid.AppendColumn("Navn", GetType(String), 120)
            arrGrid.AppendColumn("Honorar", GetType(Decimal), kolBredde)
            arrGrid.AppendColumn("Kont", GetType(Decimal), kolBredde)
            arrGrid.AppendColumn("Kort", GetType(Decimal), kolBredde)
            arrGrid.AppendColumn("Fakt", GetType(Decimal), kolBredde)
            arrGrid.AppendColumn("UFakt", GetType(Decimal), kolBredde)
            arrGrid.AppendColumn("Fritt Kl", GetType(Decimal), kolBredde)

            TDBGrid.DataSource = arrGrid.DataTable

            TDBGrid.ColumnFooters = True
            TDBGrid.AlternatingRows = True
            TDBGrid.FooterStyle.BackColor = Color.Yellow

        Catch ex As Exception
            VisErr(Me, ex, "Tannlegevakten, IniGrid")
        End Try
    End Sub

    ''' <summary>
    ''' With bPrint set, the grid is first fixed at 9200 twips so the printed widths do not depend
    ''' on the window size. cmdPrint_Click restores the screen layout afterwards through the resize
    ''' handler.
    ''' </summary>
    Private Sub ResizeTDBGrid(Optional ByRef bPrint As Boolean = False)

        On Error Resume Next

        With TDBGrid

            If bPrint Then
                .Width = VB6.TwipsToPixelsX(9200)
            End If


            .Splits(0).DisplayColumns(GridCons.cPID).Visible = False
            .Splits(0).DisplayColumns(GridCons.cNavn).Width = 120

            ' The "/" gives a Double, which is rounded into the Integer. For example, a grid 785
            ' pixels wide gives (785 - 80) / 7 = 100.71, rounded to 101 per amount column.
            Dim iColWidth As Integer = (TDBGrid.Width - 80) / (GridCons.cCol)
            arrGrid.DataColumn(GridCons.cPID).ExtendedProperties("Visible") = False
            ' Covers indexes 2 through 7, the six amount columns. Each width is written both to
            ' the display column and to the column's ExtendedProperties.
            For i As Short = GridCons.cHon To GridCons.cHonFrittK

                .Splits(0).DisplayColumns(i).Width = iColWidth
                arrGrid.DataColumn(i).ExtendedProperties("Width") = iColWidth

            Next

        End With



    End Sub

	''' <summary>
	''' The check guards against the event that also fires for the option being unchecked. Option 2
	''' spans midnight: Val("19:00") = 19 is greater than Val("06:00") = 6, and from that HentData
	''' and cmdPrint_Click move the end date forward one day.
	''' </summary>
	Private Sub optVakt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optVakt.CheckedChanged
		If eventSender.Checked Then

			Dim Index As Short = optVakt.GetIndex(eventSender)
			Select Case Index
				Case 1
					txtTid(0).Text = "11:00"
					txtTid(1).Text = "18:00"
				Case 2
					txtTid(0).Text = "19:00"
					txtTid(1).Text = "06:00"
			End Select

        End If
    End Sub

	Private Sub TDBGrid_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        On Error Resume Next

        TDBGrid.Col = 0
        ' Reads the hidden PID from column 0 of the current row and passes it to PasVelg.
        PasVelg(CInt(TDBGrid.Text), False)
    End Sub

	Private Sub txtProc_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProc.GotFocus
        ' Selecting the whole text means typing replaces the value instead of adding to it.
        txtProc.SelectAll()
    End Sub

	Private Sub txtProc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProc.TextChanged
		' Every edit recomputes the totals. Calculate itself writes "0" back into bad inputs,
		' which raises TextChanged again and runs it with the corrected value.
		Calculate()
	End Sub

	Private Sub txtGaranti_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGaranti.GotFocus
        txtGaranti.SelectAll()
    End Sub

	Private Sub txtGaranti_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGaranti.TextChanged
		Calculate()
	End Sub

	Private Sub txtKrone_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKrone.GotFocus
        txtKrone.SelectAll()
    End Sub

	Private Sub txtKrone_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKrone.TextChanged
		Calculate()
	End Sub

	Private Sub txtSum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSum.TextChanged
		' HentData sets txtSum after each fetch, so the wage follows every new fetch too.
		Calculate()
	End Sub

	Private Sub txtTid_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTid.TextChanged
		Dim Index As Short = txtTid.GetIndex(eventSender)
        ' The printed window is built from these boxes together with the date of the last fetch.
        ' Printing therefore stays off until HentData runs again and makes the two agree.
        Me.cmdPrint.Enabled = False
    End Sub

	Private Sub txtTid_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTid.Enter
	End Sub

	''' <summary>
	''' The wage is txtSum × percent / 100, and only a percent above 0 and up to 100 is accepted.
	''' For example, a sum of 10000 at 40 percent gives 4000.00. Anything else resets the percent
	''' and the wage to "0". If txtSum cannot be parsed, CDbl throws, and the handler also zeroes
	''' the percent and the wage.
	''' </summary>
	Private Sub Calculate()
		On Error GoTo ErrorHandler

		If IsNumeric(txtProc.Text) Then
            If Val(txtProc.Text) > 0 And Val(txtProc.Text) <= 100 Then

                txtLønn.Text = VB6.Format(CDbl(txtSum.Text) * (CDbl(txtProc.Text) / 100), "Standard")
            Else
                txtProc.Text = "0"
                txtLønn.Text = "0"
            End If
        Else
            txtProc.Text = "0"
            txtLønn.Text = "0"
        End If

        If IsNumeric(txtGaranti.Text) Then
            If IsNumeric(txtKrone.Text) Then

                ' The total adds the wage just written to the guarantee and the amount. CDbl
                ' parses the "Standard" text (thousands separators, two decimals) back under the
                ' current culture. A non-numeric guarantee or amount is reset to "0" instead, and
                ' the change event then recomputes.
                txtTotSum.Text = VB6.Format(CDbl(txtLønn.Text) + CDbl(txtGaranti.Text) + CDbl(txtKrone.Text), "Standard")
            Else
                txtKrone.Text = "0"
            End If
        Else
            txtGaranti.Text = "0"
        End If
		Exit Sub


ErrorHandler: 
		txtProc.Text = "0"
		txtLønn.Text = "0"
        Err.Clear()
	End Sub

    Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click
        On Error Resume Next

        ' Fetches again with the current date and time window.
        HentData()
    End Sub

    ''' <summary>
    ''' The grouping below compares each record only with the previous PID, so it relies on the
    ''' ORDER BY. Unsorted rows would split one patient over several grid rows. A patient whose
    ''' codes all fall through to Case Else still gets a row, with empty amounts.
    ''' </summary>
    Private Sub HentData()
        Dim rs As ADODB.Recordset = Nothing
        Try
            Dim iLastPid As Integer
            Dim dDato As Date

            Me.Cursor = Cursors.WaitCursor

            arrGrid.Clear()

            Dim iRadNr As Integer = -1
            ' When the start time is later than the end time, the window crosses midnight. For
            ' example, 19:00 to 06:00 on day D runs from D 19:00 to D+1 06:00.
            If Val(txtTid(0).Text) > Val(txtTid(1).Text) Then
                dDato = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, Me.cboDato.Value)
            Else
                dDato = Me.cboDato.Value
            End If
            ' SQL's AND binds tighter than OR, so a row matches when it is in the window for
            ' clinic pubCID and has either Hon or FaktHon not null. Dates and the clinic ID are
            ' written into the text through sqlDato and pubCID.
            Dim SQL As String = "SELECT  MainActor.ActorID as PID, Journal.FaktHon, MainActor.FirstName, NoPatientActor.HealthGroup, MainActor.LastName, MainActor.BirthDate, MainActor.AddressProtection, Journal.Hon, Journal.Kode, Journal.Fakturert " & _
                                 "FROM Journal INNER JOIN MainActor ON Journal.PID = MainActor.ActorID LEFT OUTER JOIN NoPatientActor ON MainActor.ActorID = NoPatientActor.ActorID " & _
                                 "WHERE (NOT (Journal.Hon IS NULL)) AND (Journal.Dato BETWEEN " & sqlDato(Me.cboDato.Value, False, txtTid(0).Text) & " and " & sqlDato(dDato, False, txtTid(1).Text) & ") AND (Journal.RID = " & pubCID & ") OR (Journal.Dato BETWEEN " & sqlDato(Me.cboDato.Value, False, txtTid(0).Text) & " and " & sqlDato(dDato, False, txtTid(1).Text) & ") AND " & _
                                 "(Journal.RID = " & pubCID & ") AND (NOT (Journal.FaktHon IS NULL)) " & _
                                 "ORDER BY MainActor.ActorID"

            rs = New ADODB.Recordset
            rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            Dim sGruppe As String
            Dim lKode As Long
            Dim dTotFakt As Double
            Dim dTotUfakt As Double
            Dim dTotHon As Double
            Dim dTotSum As Double
            Dim dTotKole As Double
            Dim dTotKort As Double

            Do While Not rs.EOF

                ' iRadNr = -1 means no row exists yet, so the first record always opens a row.
                ' After that, a row opens only when the PID changes.
                If iRadNr = -1 Then
                    iRadNr = iRadNr + 1
                    arrGrid.AppendRows()
                    iLastPid = rs.Fields("PID").Value
                    arrGrid(iRadNr, 0) = CStr(rs.Fields("PID").Value)
                    arrGrid(iRadNr, 1) = AddressProtection.GetPatientName(CStr(IkkeNull(rs.Fields("LastName").Value)), CStr(IkkeNull(rs.Fields("FirstName").Value)), CByte(IkkeNullTall(rs.Fields("AddressProtection").Value)))

                ElseIf iLastPid <> BNum(rs.Fields("PID").Value) Then
                    iRadNr = iRadNr + 1
                    arrGrid.AppendRows()
                    iLastPid = rs.Fields("PID").Value

                    arrGrid(iRadNr, 0) = CStr(rs.Fields("PID").Value)
                    arrGrid(iRadNr, 1) = AddressProtection.GetPatientName(CStr(IkkeNull(rs.Fields("LastName").Value)), CStr(IkkeNull(rs.Fields("FirstName").Value)), CByte(IkkeNullTall(rs.Fields("AddressProtection").Value)))

                End If

                lKode = BNum(rs.Fields("Kode").Value)

                If IsDate(rs.Fields("BirthDate").Value) Then
                    ' The group comes from the stored HealthGroup if it is accepted, otherwise
                    ' from the birth date. A missing birth date passes Nothing, which gives ""
                    ' unless the stored group is accepted.
                    sGruppe = GetGruppe(rs.Fields("BirthDate").Value, BStr(rs.Fields("HealthGroup").Value))
                Else
                    sGruppe = GetGruppe(Nothing, BStr(rs.Fields("HealthGroup").Value))
                End If

                Select Case lKode
                    ' Select Case takes the first matching branch. Codes 23000 and up, 3100–3200,
                    ' 21000–21100, 7500 and 7501 count as fees, but 32003 and 32004 are skipped
                    ' entirely. A fee goes into Honorar, and also into UFakt when Fakturert is
                    ' False.
                    Case Is >= 23000, 3100 To 3200, 21000 To 21100, 7500, 7501
                        If BNum(rs.Fields("Kode").Value) <> 32003 And BNum(rs.Fields("Kode").Value) <> 32004 Then

                            If rs.Fields("Fakturert").Value = False Then
                                arrGrid(iRadNr, GridCons.cUfakt) = BNum(arrGrid(iRadNr, GridCons.cUfakt)) + BNum(rs.Fields("Hon").Value)
                                dTotUfakt = dTotUfakt + BNum(rs.Fields("Hon").Value)
                            End If

                            arrGrid(iRadNr, GridCons.cHon) = BNum(arrGrid(iRadNr, GridCons.cHon)) + BNum(rs.Fields("Hon").Value)
                            dTotHon = dTotHon + BNum(rs.Fields("Hon").Value)

                            Select Case sGruppe
                                ' For these groups the fee is also added to the Fritt Kl column
                                ' and to its total, dTotSum.
                                Case "A", "B", "C", "E", "A1", "A2", "C1", "C2"
                                    'HerErHonFrittKlinikk
                                    arrGrid(iRadNr, GridCons.cHonFrittK) = BNum(arrGrid(iRadNr, GridCons.cHonFrittK)) + BNum(rs.Fields("Hon").Value)
                                    dTotSum = dTotSum + BNum(rs.Fields("Hon").Value)
                                Case Else
                            End Select
                        End If
                    ' Code 3000 changes only Fritt Kl, and only for group "D". It adds the negated
                    ' Hon, so a stored 250 lowers the column by 250.
                    Case 3000



                        Select Case sGruppe
                            Case "D"
                                arrGrid(iRadNr, GridCons.cHonFrittK) = BNum(arrGrid(iRadNr, GridCons.cHonFrittK)) + -1 * BNum(rs.Fields("Hon").Value)
                                dTotSum = dTotSum + -1 * BNum(rs.Fields("Hon").Value)
                            Case Else
                        End Select

                    ' Codes 2000 and 2100 put the negated Hon into Kont and Kort respectively, so
                    ' a stored -250 shows as 250.
                    Case 2000
                        arrGrid(iRadNr, GridCons.cKont) = BNum(arrGrid(iRadNr, GridCons.cKont)) + -1 * BNum(rs.Fields("Hon").Value)
                        dTotKole = dTotKole + -1 * BNum(rs.Fields("Hon").Value)

                    Case 2100
                        arrGrid(iRadNr, GridCons.cKort) = BNum(arrGrid(iRadNr, GridCons.cKort)) + -1 * BNum(rs.Fields("Hon").Value)
                        dTotKort = dTotKort + -1 * BNum(rs.Fields("Hon").Value)

                    ' Code 22000 adds FaktHon, not Hon, to Fakt.
                    Case 22000
                        arrGrid(iRadNr, GridCons.cFakt) = BNum(arrGrid(iRadNr, GridCons.cFakt)) + BNum(rs.Fields("FaktHon").Value)
                        dTotFakt = dTotFakt + BNum(rs.Fields("FaktHon").Value)
                    Case Else

                End Select

                rs.MoveNext()
            Loop

            ' The footers show the totals collected in the loop, which cover every row.
            TDBGrid.Columns(GridCons.cHon).FooterText = VB6.Format(dTotHon, "Standard")
            TDBGrid.Columns(GridCons.cKont).FooterText = VB6.Format(dTotKole, "Standard")
            TDBGrid.Columns(GridCons.cKort).FooterText = VB6.Format(dTotKort, "Standard")
            TDBGrid.Columns(GridCons.cFakt).FooterText = VB6.Format(dTotFakt, "Standard")
            TDBGrid.Columns(GridCons.cUfakt).FooterText = VB6.Format(dTotUfakt, "Standard")
            TDBGrid.Columns(GridCons.cHonFrittK).FooterText = VB6.Format(dTotSum, "Standard")



            ' Setting txtSum raises its TextChanged, which runs Calculate, so the wage is
            ' recomputed from the new fee total.
            txtSum.Text = VB6.Format(dTotHon, "Standard")
            arrGrid.DataColumn(0).ExtendedProperties("Visible") = False
            ' Binding again makes the grid show the refilled rows.
            TDBGrid.DataSource = arrGrid.DataTable

            ResizeTDBGrid()

            Me.Cursor = Cursors.Default
            ' This is reached only when no exception occurred, so dHentetDato and the enabled
            ' print button always describe the rows on screen.
            dHentetDato = Me.cboDato.Value
            Me.cmdPrint.Enabled = True

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            UserMessage.ShowError(ex.ToString & vbNewLine & "frmTannlegevakt, HentData")
        Finally
            ' Runs on success and on error, and closes the recordset only if Open got as far as
            ' opening it.
            If rs IsNot Nothing AndAlso (rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then
                rs.Close()
            End If
        End Try

    End Sub

	Private Sub Translate()

		On Error Resume Next


	End Sub

    ''' <summary>
    ''' The stored group is upper-cased. It is kept only if it starts with "B" (shortened to "B"),
    ''' or is exactly "C1", "C2" or "E". Anything else is dropped, and the group is then derived
    ''' from the birth date compared with today, or left as "" when no date is given.
    ''' </summary>
    Private Function GetGruppe(ByVal FDato As Object, ByVal Gruppe As String) As String
        Dim GruppeTmp As String = ""
        Dim GruppeRetur As String = ""
        Try


            If Not IsDBNull(Gruppe) Then
                GruppeTmp = UCase(Gruppe)
            End If

            If Strings.Left(GruppeTmp, 1) <> "B" And GruppeTmp <> "C1" And GruppeTmp <> "C2" And GruppeTmp <> "E" Then GruppeTmp = ""


            If GruppeTmp <> "" Then
                If Strings.Left(GruppeTmp, 1) = "B" Then
                    GruppeTmp = "B"
                End If
            Else
                If Not IsDBNull(FDato) Then
                    If IsDate(FDato) Then
                        GruppeTmp = GetPatGruppe(CDate(FDato), Now)
                    End If
                End If
            End If

            GruppeRetur = GruppeTmp

        Catch ex As Exception
            UserMessage.ShowError(ex.ToString)
        End Try


        Return GruppeRetur

    End Function

	''' <summary>
	''' Age is the difference in calendar years only, ignoring month and day. When pubLanguage is
	''' NORSK, up to 2 gives A1, up to 19 gives A2 and above that F. Otherwise, up to 2 gives A1, up
	''' to 18 A2, up to 20 D, and above that F. For example, a difference of 20 gives "F" under
	''' NORSK and "D" otherwise. A birth year after the compare year gives a negative difference and
	''' so "A1".
	''' </summary>
	Public Function GetPatGruppe(ByVal FDato As Date, ByVal dtmCompareDate As Date) As String
		On Error Resume Next

		If UCase(pubLanguage) = "NORSK" Then
			If (Year(dtmCompareDate) - Year(FDato)) <= 2 Then
				GetPatGruppe = "A1"
			ElseIf (Year(dtmCompareDate) - Year(FDato)) <= 19 Then 
				GetPatGruppe = "A2"
			ElseIf Year(dtmCompareDate) - Year(FDato) > 19 Then 
				GetPatGruppe = "F"
			End If
		Else
			If (Year(dtmCompareDate) - Year(FDato)) <= 2 Then
				GetPatGruppe = "A1"
			ElseIf (Year(dtmCompareDate) - Year(FDato)) <= 18 Then 
				GetPatGruppe = "A2"
            ElseIf (Year(dtmCompareDate) - Year(FDato)) <= 20 Then
                GetPatGruppe = "D"
            ElseIf Year(dtmCompareDate) - Year(FDato) > 20 Then
				GetPatGruppe = "F"
			End If
		End If
	End Function
	Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
		On Error GoTo ErrorHandler


        ResizeTDBGrid(True)

		Dim FORMTEXT(5) As String
		Dim X As Short
		Dim dDato As Date

        If Val(txtTid(0).Text) > Val(txtTid(1).Text) Then
            dDato = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, dHentetDato)
        Else
            dDato = dHentetDato
        End If


        Dim rptTDbGrid As New rptTrueDBGrid
        With rptTDbGrid
            .bAlignCenter = True
            .bShowPageNo = True

            .C1.Text = GlbPrnLn(1)
            .C2.Text = GlbPrnLn(2)
            .C3.Text = GlbPrnLn(3)
            .C4.Text = GlbPrnLn(4)
            .C5.Text = GlbPrnLn(5)
            .C6.Text = GlbPrnLn(6)

            .Grid = TDBGrid
            .Logo.Image = WkrPrint.LogoType

            .A1.Text = "Dato: " & VB6.Format(Now, "Short Date")

            .D1.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            .D2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            .D3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            .D4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
            FORMTEXT(1) = "Utvalgskriterier:"
            X = 2

            FORMTEXT(X) = "Reg. på: " & pubC
            X = 3

            .lblHeader.Text = Me.Text
            ' Gives a line such as "D 19:00 til D+1 06:00", using the fetch date rather than the
            ' date picker.
            FORMTEXT(X) = dHentetDato & " " & txtTid(0).Text & " til " & dDato & " " & txtTid(1).Text

            X = X + 1
            ' X is 4 at this point, so all four criteria lines are copied to P1–P4.
            If X > 2 Then
                .P1.Text = FORMTEXT(1)
                .P2.Text = FORMTEXT(2)
                .P3.Text = FORMTEXT(3)
                .P4.Text = FORMTEXT(4)
            End If

            ' The percent is shown as a fraction: 40 in txtProc gives "(0.4 * sum)", followed by
            ' the wage.
            .D1.Text = txtText(4).Text & " (" & Val(txtProc.Text) / 100 & " * " & txtSum.Text & ") " & txtLønn.Text
            .D2.Text = txtText(1).Text & vbTab & vbTab & VB6.Format(txtGaranti.Text, "Standard")
            .D3.Text = txtText(2).Text & vbTab & vbTab & vbTab & VB6.Format(txtKrone.Text, "Standard")
            .D4.Text = txtText(3).Text & vbTab & vbTab & txtTotSum.Text
            'Default style, without parameters: 
            PrintUI.PrintReport(rptTDbGrid, Me.Text)

        End With

        rptTDbGrid = Nothing

        ' Puts the grid back to the window width and recomputes the column widths after the fixed
        ' print width.
        frmTannlegevakt_Resize(Me, New System.EventArgs())

Exit Sub


ErrorHandler: 
		MsgBox(Err.Description & vbNewLine & "frmTannlegeVakt, cmdPrint_Click")
        Err.Clear()
    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click

        ' Exports the grid to Excel in the same way as img_Click.
        TDBExportExcel(TDBGrid)

    End Sub




End Class
