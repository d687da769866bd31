' Shows a date-ranged listing in a grid, in one of two modes chosen by FaktOpt or KvittOpt, with
' yellow footer totals, Excel export and printing. On load, IniTDBGrid builds the backing table
' and the grid columns once, in GridCons order, and every later step addresses columns by those
' enum values. GetData then runs the query for the chosen mode, fills arrGrid row by row, binds it
' and writes the footer totals. In FaktOpt mode each Betaling row gets its payment split from
' GetPayments, which caches one grouped Journal query per ID in ds and currentFaktID; in KvittOpt
' mode Journal rows are read directly. ResizeColumns and ShowColumns must run after each rebind,
' because the binding code makes columns visible that the mode hides. Print swaps in a print
' layout with ResizeColumnsForPrint and restores the screen layout afterwards.
Option Explicit On

Imports System.Text
Imports Rallavik.BusinessLogic.Helpers
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports OPUS.BusinessLogic.DA




Friend Class RPTRegn
	Inherits OPUS.UI.General.frmBase
	''' <summary>
	''' Backing table bound to TDBGrid. Its columns are added once by IniTDBGrid, and its rows are
	''' cleared and refilled by each GetData run, with row indexes taken from lAnt.
	''' </summary>
	Private arrGrid As New Rome.Service.OPUSXarrayDB
	''' <summary>
	''' Set only when IniTDBGrid finishes without error. TDBGrid_Resize checks it so that resize
	''' events fired before the columns exist do not reach ResizeColumns.
	''' </summary>
	Private gridInitialized As Boolean = False
	''' <summary>
	''' Created in the Load handler after the first layout pass. ResizeColumnsForPrint reads user
	''' settings through it each time a print starts.
	''' </summary>
	Dim _opusSetting As OPUS.[Global].OpusSetting
	''' <summary>
	''' Cache key for ds, holding the ID whose grouped payment rows ds currently has. Setting it to
	''' 0 makes the next GetPayments call for any other ID query the database again.
	''' </summary>
	Dim currentFaktID As Integer = 0
	''' <summary>
	''' Result of the last grouped payment query. It is replaced only when GetPayments sees a new
	''' ID, so it is read across several calls for the same row.
	''' </summary>
	Dim ds As DataSet

  ''' <summary>
  ''' Values 0 to 15 are the column indexes of both arrGrid and the grid display columns. They must
  ''' stay in the same order as the AppendColumn calls in IniTDBGrid, or captions, footers and cell
  ''' values land in the wrong columns. cMaxCol is an alias of cCentral, not a separate column.
  ''' </summary>
  Private Enum GridCons
    cPasID
    cInvoiceNr
    cNote
    cInvoiceDate
    cPaymentDate
    cSignDate
    cPasNr
    cName
    cAdress
    cAmount
    cRest
    cBank
    cCash
    cCard
    cCreditCard
    cCentral
    cMaxCol = cCentral
  End Enum

	''' <summary>
	''' Order matters: captions are set first, IniTDBGrid must create the columns before
	''' ResizeColumns indexes them, and ShowColumns runs last so the mode's hidden columns stay
	''' hidden.
	''' </summary>
	Private Sub RPTRegn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Translate()
		
		'Setter gridet:
		IniTDBGrid()
		ResizeColumns(False)
		
		
		Call FormatMSDate(cboDato0)
		Call FormatMSDate(cboDato1)
		
    ' Default range runs from the first of January of the current year to today. Run in March, for
    ' example, it covers 01.01 through today's date in March.
    cboDato0.Value = MakeDate(Year(Today).ToString, "01", "01")
    cboDato1.Value = Today
    ' The setting reader is needed only when printing, so it can be created after the grid is laid
    ' out.
    _opusSetting = New OPUS.[Global].OpusSetting(False)
    Width = 1100
    ShowColumns()
  End Sub


#Region "Methods"

  ''' <summary>
  ''' Counts whole days from the From date to the To date. A From date of the 10th with a To date of
  ''' the 5th gives -5, so a warning is shown and True is returned. Equal dates give 0 and pass.
  ''' Otherwise the function ends with its default value False, letting GetData continue.
  ''' </summary>
  Private Function Stopp() As Boolean
    'Fra dato må være mindre enn til dato
    If DateDiff(Microsoft.VisualBasic.DateInterval.Day, cboDato0.Value, cboDato1.Value) < 0 Then
      UI.General.UserMessage.ShowWarning(Me, LoadResString(4956))
      Stopp = True
      Exit Function
    End If
  End Function

  Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click

    Call TDBExportExcel(TDBGrid)

  End Sub

  Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
    ' Calls the form's own Print method below, which builds and sends the report.
    Print()
  End Sub


  Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

    Close()

  End Sub

  Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
    GetData()
  End Sub

  ''' <summary>
  ''' Rebuilds the whole listing. It validates the range, picks a query by mode, copies each
  ''' qualifying record into arrGrid while summing per-column totals, rebinds the grid, writes
  ''' captions and footers, and then reapplies widths and column visibility. The totals are local,
  ''' so every run starts from zero.
  ''' </summary>
  Private Sub GetData()

    Dim strHead As String
    Dim Sql As String


    Dim rs As New ADODB.Recordset
    Dim bWrite As Boolean
    Dim i As Integer

    Dim tmpTot As Double
    Dim HonTot As Double
    Dim KreditTot As Double
    Dim BankTot As Double
    Dim KontantTot As Double
    Dim KortTot As Double
    Dim SentralTot As Double

    HonTot = 0
    KreditTot = 0
    BankTot = 0
    KontantTot = 0
    KortTot = 0
    SentralTot = 0
    Dim RestTot As Double = 0

    Dim lAnt As Integer
    Dim bSetFakt As Boolean


    ' Any runtime error, including errors raised inside GetPayments or by a missing field, jumps
    ' to GetData_Error. There the cursor is restored and the recordset is closed.
    On Error GoTo GetData_Error

    ' An invalid range skips the query and the grid rebuild but still goes through cleanup and the
    ' layout refresh.
    If Stopp() Then GoTo GetData_noDBAccess

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    ' ShowSignDate returns Object, so it is converted once here and reused for the query, the
    ' column visibility and the per-row read.
    Dim hasSignatureDate As Boolean = CBool(ShowSignDate())
    TDBGrid.Splits(0).DisplayColumns(GridCons.cSignDate).Visible = hasSignatureDate
    'Lager visningsteksten.
    If FaktOpt.Checked Then
      bSetFakt = True

      strHead = LoadResString(4953)
			' The SignDate subquery is added only when hasSignatureDate is true, so the SignDate
			' field exists in the result only then. The date window uses "< To date + 1 day"
			' together with ">= From date", so records stamped at any time on the To date are
			' included. With 01.01 to 31.03, for example, the filter becomes Dato >= 01.01 and
			' Dato < 01.04. InBetDato is taken from the newest matching Journal row dated after
			' the Betaling row, using RefDato when it is not null and Dato otherwise.
			Dim signDate As String = ""
			If hasSignatureDate Then
				signDate = "(SELECT TOP 1 SignatureDate FROM Signature S INNER JOIN Journal J ON S.Journal_ID = J.ID WHERE J.FaktID = Betaling.ID ORDER BY SignatureDate DESC) AS SignDate, "
			End If

			'Strenger som kan være aktuelle
			Sql = "SELECT (SELECT TOP (1) IsNull(RefDato,Dato) FROM Journal WHERE (FaktID = Betaling.ID) AND (Kode IN (2000, 2100, 2200, 2300, 2400)) AND (Dato > Betaling.Dato) ORDER BY Dato DESC) AS InBetDato, " & _
						 signDate & _
						 "Betaling.Dato, Betaling.No, Betaling.Betalt, Customer.ActorID AS PID, Betaling.NoX, Betaling.Type, Betaling.Slettet, " & _
						"Betaling.Bel, Betaling.RestBel, " & _
						"Customer.CustomerNo AS Code1, Customer.LastName AS Navn, Customer.FirstName AS Fornavn, " & _
						"Customer.ActorType, " & _
						"Customer.CompanyName, Customer.Address1 AS Adr1, Customer.Address2 AS Adr2, Customer.PostalCode AS Postnr, " & _
						"Customer.City, Customer.AddressProtection" & _
						", Betaling.PurreStatus, Betaling.ID" & _
						" FROM Betaling INNER JOIN Customer ON Betaling.PID = Customer.ActorID WHERE (Betaling.Dato " & _
						"< " & sqlDato(DateAdd(DateInterval.Day, 1, cboDato1.Value.Date), False, "") & _
						") AND (Betaling.RID = " & pubCID & ") AND (Betaling.Dato >= " & _
						sqlDato(cboDato0.Value.Date, False, "") & ") ORDER BY Betaling.No, Betaling.Dato"


    Else
      ' In KvittOpt mode the query holds neither the SignDate, ActorType and CompanyName fields
      ' nor the Betaling fields. Later reads of those fields are therefore guarded by bSetFakt or
      ' hasSignatureDate.
      bSetFakt = False

      strHead = LoadResString(4954)

      ' Uses the same half-open date window as the FaktOpt query, and selects only Journal rows
      ' whose Kode is 2000, 2100, -2000 or -2100, ordered by KvittNr and then Dato.
      Sql = "SELECT Dato,KvittNr,ActorID AS PID,Kode,CodeX,CodeY,Hon,FKHon,CustomerNo AS Code1, LastName AS Navn,FirstName AS Fornavn,Address1 AS Adr1,Address2 AS Adr2,PostalCode AS Postnr,City, AddressProtection FROM Journal INNER JOIN Patient ON Journal.PID = Patient.ActorID" & _
      "  WHERE RID = " & pubCID & " AND Dato >= " & sqlDato(cboDato0.Value.Date, False, "") & " AND Dato < " & sqlDato(DateAdd(DateInterval.Day, 1, cboDato1.Value.Date), False, "") & " AND Kode in (2000,2100,-2000,-2100) ORDER BY KvittNr,Dato"

    End If

    strHead = strHead & " " & LoadResString(4960) & " " & cboDato0.Value.ToShortDateString & " " & LoadResString(4961) & _
                          " " & cboDato1.Value.ToShortDateString & "  " & Strings.Right("0" & objWkr.RBNr.ToString, 2) & " " & pubC

    'Kjører søkingen
    lAnt = -1

    ' lAnt starts at -1 and is raised before each AppendRows, so the first written record lands at
    ' row 0 and lAnt stays equal to the last row index.
    arrGrid.Clear()
    currentFaktID = 0

		' A client-side cursor is what allows the connection to be detached after Open while the
		' static result stays readable.
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
    Call rs.Open(Sql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
    ' Detaching keeps the connection free while the loop makes further database calls through
    ' GetPayments.
    rs.ActiveConnection = Nothing

		If Not rs.EOF Then

			Do While Not rs.EOF


				'Alle som er aktive pr. datoen registreres.
				bWrite = False

				' Only records with a positive number are listed: No in FaktOpt mode and KvittNr
				' in KvittOpt mode. Other records are skipped without affecting any total.
				If bSetFakt Then
					' Only look at rs.Fields("No").Value if not NULL
					If IkkeNullTall(rs.Fields("No").Value) > 0 Then
						bWrite = True
					End If
				Else
					' Only look at rs.Fields("KvittNr").Value if not NULL
					If IkkeNullTall(rs.Fields("KvittNr").Value) > 0 Then
						bWrite = True
					End If
				End If

        If bWrite Then

          lAnt = lAnt + 1

          arrGrid.AppendRows()

          ' Column 0 carries the actor ID. TDBGrid_DoubleClick reads it back to open the person.
          arrGrid.ItemArray(lAnt, 0) = CStr(rs.Fields("PID").Value)

          If bSetFakt Then

            ' When NoX is positive the number is shown as "No-NoX". For example, No 1234 with NoX
            ' 2 becomes "1234-2", and the note gets resource 4962.
            arrGrid.ItemArray(lAnt, 1) = CStr(IkkeNullTall(rs.Fields("No").Value))
            arrGrid.ItemArray(lAnt, 2) = ""
            If IkkeNullTall(rs.Fields("NoX").Value) > 0 Then
              arrGrid.ItemArray(lAnt, 1) = arrGrid.ItemArray(lAnt, 1) & "-" & CStr(rs.Fields("NoX").Value)
              arrGrid.ItemArray(lAnt, 2) = LoadResString(4962)
            End If

            ' Type 1 replaces the note text rather than appending to it. The status suffixes below
            ' are appended to whatever the note holds at that point.
            If IkkeNullTall(rs.Fields("Type").Value) = 1 Then
              arrGrid.ItemArray(lAnt, 2) = LoadResString(4963)
            End If
            ' Only the first matching status is appended. Deleted rows add nothing to any payment
            ' or amount total, because all the summing below sits in the Else branch. The Bel and
            ' RestBel cells and RestTot are still filled further down.
            If rs.Fields("Slettet").Value = True Then
              arrGrid.ItemArray(lAnt, 2) = CStr(arrGrid.ItemArray(lAnt, 2)) & " -" & LoadResString(4964) & "!"
            Else
              ' For paid rows and for rows with an InBetDato, column 4 shows InBetDato as the
              ' payment date. Rows with PurreStatus 4 get their own suffix and no payment date.
              If rs.Fields("Betalt").Value = True Then
                arrGrid.ItemArray(lAnt, 2) = arrGrid.ItemArray(lAnt, 2) & " -" & LoadResString(4977) & "!"
                If Not IsDBNull(rs.Fields("InBetDato").Value) Then
                  arrGrid.ItemArray(lAnt, 4) = VB6.Format(rs.Fields("InBetDato").Value, "short date")
                End If
              ElseIf rs.Fields("PurreStatus").Value = 4 Then
                arrGrid.ItemArray(lAnt, 2) = arrGrid.ItemArray(lAnt, 2) & " -" & LoadResString(10114) & "!"
              ElseIf Not IsDBNull(rs.Fields("InBetDato").Value) Then
                arrGrid.ItemArray(lAnt, 2) = arrGrid.ItemArray(lAnt, 2) & " -" & LoadResString(4968) & "!"
                arrGrid.ItemArray(lAnt, 4) = VB6.Format(rs.Fields("InBetDato").Value, "short date")
              End If

              ' Four calls for the same ID cost one query thanks to the cache in GetPayments. Kode
              ' 2000, 2200 and 2300 count every CodeX, while 2100 counts only CodeX 0. A zero
              ' result leaves the cell empty and the total unchanged.
              tmpTot = GetPayments(CInt(rs.Fields("ID").Value), 2000, -1)
              If Not tmpTot = 0 Then
                arrGrid.ItemArray(lAnt, GridCons.cCash) = CStr(VB6.Format(tmpTot, "Fixed"))
                KontantTot = KontantTot + tmpTot
              End If

              tmpTot = GetPayments(CInt(rs.Fields("ID").Value), 2100, 0)
              If Not tmpTot = 0 Then
                arrGrid.ItemArray(lAnt, GridCons.cCard) = CStr(VB6.Format(tmpTot, "Fixed"))
                KortTot = KortTot + tmpTot
              End If

              tmpTot = GetPayments(CInt(rs.Fields("ID").Value), 2200, -1)
              If Not tmpTot = 0 Then
                arrGrid.ItemArray(lAnt, GridCons.cBank) = CStr(VB6.Format(tmpTot, "Fixed"))
                BankTot = BankTot + tmpTot
              End If

              tmpTot = GetPayments(CInt(rs.Fields("ID").Value), 2300, -1)
              If Not tmpTot = 0 Then
                arrGrid.ItemArray(lAnt, GridCons.cCreditCard) = CStr(VB6.Format(tmpTot, "Fixed"))
                KreditTot = KreditTot + tmpTot
              End If

              ' The amount footer in FaktOpt mode sums Bel over rows whose Type is neither 1 nor
              ' 3. The per-row amount cell below still shows Bel for every row.
              If Not IkkeNullTall(rs.Fields("Type").Value) = 1 And Not IkkeNullTall(rs.Fields("Type").Value) = 3 Then
                HonTot = HonTot + IkkeNullTall(rs.Fields("Bel").Value)
              End If
            End If

          Else

            ' KvittOpt rows take their number directly from KvittNr, which the bWrite test has
            ' already found to be positive.
            arrGrid.ItemArray(lAnt, 1) = CStr(rs.Fields("KvittNr").Value)
            arrGrid.ItemArray(lAnt, 2) = ""
            ' Negative codes only get a status suffix. They add nothing to any total and leave the
            ' payment cells empty.
            If rs.Fields("kode").Value = -2000 Or rs.Fields("kode").Value = -2100 Then
              arrGrid.ItemArray(lAnt, 2) = arrGrid.ItemArray(lAnt, 2) & "-" & LoadResString(4964) & "!"
            Else

              If rs.Fields("kode").Value = 2000 Then
                arrGrid.ItemArray(lAnt, 2) = LoadResString(3318)
              ElseIf rs.Fields("kode").Value = 2100 Then
                arrGrid.ItemArray(lAnt, 2) = LoadResString(3319)
              End If

              ' Cells show the negated Hon while the totals add the raw Hon, and the KvittOpt
              ' footers negate again. For example, Hon -300 on Kode 2000 shows 300.00 in the cash
              ' cell, KontantTot becomes -300, and the footer shows 300.
              If rs.Fields("Kode").Value = 2000 Then
                KontantTot = KontantTot + IkkeNullTall(rs.Fields("Hon").Value)
                arrGrid.ItemArray(lAnt, GridCons.cCash) = CStr(VB6.Format(-1 * IkkeNullTall(rs.Fields("Hon").Value), "Fixed"))
              ElseIf rs.Fields("Kode").Value = 2100 Then
                KortTot = KortTot + IkkeNullTall(rs.Fields("Hon").Value)
                arrGrid.ItemArray(lAnt, GridCons.cCard) = CStr(VB6.Format(-1 * IkkeNullTall(rs.Fields("Hon").Value), "Fixed"))
              ElseIf rs.Fields("Kode").Value = 2300 Then
                KreditTot = KreditTot + IkkeNullTall(rs.Fields("Hon").Value)
                arrGrid.ItemArray(lAnt, GridCons.cCreditCard) = CStr(VB6.Format(-1 * IkkeNullTall(rs.Fields("Hon").Value), "Fixed"))
              End If

              ' When OpusLang is 2, FKHon is deducted from the amount total. The amount cell at
              ' column 9 applies the same deduction.
              If OpusLang = 2 Then
                HonTot = HonTot + IkkeNullTall(rs.Fields("Hon").Value) - IkkeNullTall(rs.Fields("FKHon").Value)
              Else
                HonTot = HonTot + IkkeNullTall(rs.Fields("Hon").Value)
              End If

            End If

          End If 'ikke bSetFakt

          ' Column 3 holds the record date and column 6 the customer number. Both are written for
          ' every listed row in either mode.
          arrGrid.ItemArray(lAnt, 3) = VB6.Format(rs.Fields("Dato").Value, "Short Date")
          arrGrid.ItemArray(lAnt, 6) = CStr(IkkeNull(rs.Fields("Code1").Value))       ' Testet, kan bli NULL

          'Sjekker om det er adressebeskyttelse
          Dim ap As Byte = CByte(IkkeNullTall(rs.Fields("AddressProtection").Value))

          'Jeg sjekker hva som ligger i "Sistenavn - Firmanavn", og emd hensyn til adressebeskyttelse:
          If bSetFakt AndAlso
            Not IkkeNullTall(rs.Fields("ActorType").Value < 0) = 0 Then
            ' This branch is taken only in FaktOpt mode when the ActorType test holds, and it
            ' shows CompanyName. Because AndAlso short-circuits, KvittOpt mode, whose query has no
            ' ActorType or CompanyName, never reads those fields. The other branch passes the
            ' names through AddressProtection with the protection level ap.
            arrGrid.ItemArray(lAnt, GridCons.cName) = Trim(Trim(CStr(IkkeNull(rs.Fields("CompanyName").Value))))
          Else
            arrGrid.ItemArray(lAnt, 7) = AddressProtection.GetPatientName(CStr(IkkeNull(rs.Fields("Navn").Value)), CStr(IkkeNull(rs.Fields("Fornavn").Value)), ap)
          End If

          ' The address is filled only when ap indicates no protection; otherwise the address cell
          ' stays empty. The parts are joined with ", ", and postal code and city are added only
          ' when Postnr is not null. For example, "Main St 1", null, "0150", "Town" gives "Main St
          ' 1, 0150 Town".
          If Not AddressProtection.HasAddressProtection(ap) Then
            Dim adr As String = ""
            If Not IsDBNull(rs.Fields("Adr1").Value) Then
              adr = CStr(rs.Fields("Adr1").Value)
            End If
            If Not IsDBNull(rs.Fields("Adr2").Value) Then
              adr = adr & ", " & rs.Fields("Adr2").Value
            End If
            If Not IsDBNull(rs.Fields("Postnr").Value) Then
              adr = adr & ", " & rs.Fields("Postnr").Value & " " & rs.Fields("City").Value
            End If
            arrGrid.ItemArray(lAnt, GridCons.cAdress) = adr
          End If


          ' In FaktOpt mode Bel goes to the amount column and RestBel to the rest column, and
          ' RestBel is summed into RestTot. Zero values leave the cell empty.
          If bSetFakt Then
            tmpTot = IkkeNullTall(rs.Fields("Bel").Value)
            If Not tmpTot = 0 Then
              arrGrid.ItemArray(lAnt, 9) = CStr(VB6.Format(tmpTot, "Fixed"))
            End If

            tmpTot = IkkeNullTall(rs.Fields("RestBel").Value)
            If Not tmpTot = 0 Then
              arrGrid.ItemArray(lAnt, 10) = CStr(VB6.Format(tmpTot, "Fixed"))
              RestTot = RestTot + IkkeNullTall(rs.Fields("RestBel").Value)
            End If
          Else
            ' KvittOpt rows show the negated Hon as the amount. When OpusLang is 2, FKHon is added
            ' back, matching the HonTot deduction.
            If OpusLang = 2 Then
              arrGrid.ItemArray(lAnt, 9) = CStr(VB6.Format(-1 * IkkeNullTall(rs.Fields("Hon").Value) + IkkeNullTall(rs.Fields("FKHon").Value), "Fixed"))
            Else
              arrGrid.ItemArray(lAnt, 9) = CStr(VB6.Format(-1 * IkkeNullTall(rs.Fields("Hon").Value), "Fixed"))
            End If
          End If

          ' i counts the listed rows and becomes the footer under the invoice-date column. It is
          ' not reset in this method and relies on the local default of 0.
          i = i + 1

        End If 'bWrite

        ' The field read sits behind hasSignatureDate because SignDate exists in the result only
        ' when the subquery was added.
        If bWrite AndAlso hasSignatureDate AndAlso Not IsDBNull(rs.Fields("SignDate").Value) Then
          arrGrid.ItemArray(lAnt, GridCons.cSignDate) = CDate(rs.Fields("SignDate").Value).ToShortDateString
        End If

        rs.MoveNext()
      Loop
		End If

		' The table is rebound after filling so that the grid picks up the new rows before footers
		' and column settings are applied.
		With TDBGrid
			.DataSource = arrGrid.DataTable
			.Rebind(False)
			.AllowColMove = False
			.AllowColSelect = False
			.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
			.ExtendRightColumn = False
			.AlternatingRows = True
			.ColumnFooters = True
			.FooterStyle.BackColor = System.Drawing.Color.Yellow

			Dim j As Short
			' Runs over every column from 0 to cCentral. Each pass sets that column's footer and
			' then its caption, format and visibility.
			For j = 0 To GridCons.cCentral
				With .Columns(j)
					Select Case CType(j, GridCons)
						Case GridCons.cNote
							.FooterText = LoadResString(4965)
						Case GridCons.cInvoiceDate
							' The row count is shown as the footer of the invoice-date column.
							.FooterText = CStr(i)
						Case GridCons.cAdress
							If bSetFakt Then
								.FooterText = LoadResString(4966)
							Else
								.FooterText = LoadResString(4967)
							End If
						' KvittOpt totals were summed from raw Hon, so they are negated here to
						' match the sign shown in the cells.
						Case GridCons.cAmount
							If bSetFakt Then
								.FooterText = CStr(VB6.Format(HonTot, "Currency"))
							Else
								.FooterText = CStr(VB6.Format(-1 * HonTot, "Currency"))
							End If
						Case GridCons.cRest
							If bSetFakt Then
								.FooterText = CStr(VB6.Format(RestTot, "Currency"))
							Else
								.FooterText = CStr(VB6.Format(RestTot, "Currency"))
							End If
						Case GridCons.cBank
							If bSetFakt Then
								.FooterText = CStr(VB6.Format(BankTot, "Currency"))
							Else
								.FooterText = CStr(VB6.Format(BankTot, "Currency"))
							End If
						' As with the amount footer, cash, card and credit-card totals are negated
						' only in KvittOpt mode. Bank, rest and central totals are shown as
						' summed.
						Case GridCons.cCash
							If bSetFakt Then
								.FooterText = CStr(VB6.Format(KontantTot, "Currency"))
							Else
								.FooterText = CStr(VB6.Format(-1 * KontantTot, "Currency"))
							End If
						Case GridCons.cCard
							If bSetFakt Then
								.FooterText = CStr(VB6.Format(KortTot, "Currency"))
							Else
								.FooterText = CStr(VB6.Format(-1 * KortTot, "Currency"))
							End If
						Case GridCons.cCreditCard
							If bSetFakt Then
								.FooterText = CStr(VB6.Format(KreditTot, "Currency"))
							Else
								.FooterText = CStr(VB6.Format(-1 * KreditTot, "Currency"))
							End If
						Case GridCons.cCentral
							If bSetFakt Then
								.FooterText = CStr(VB6.Format(SentralTot, "Currency"))
							Else
								.FooterText = CStr(VB6.Format(SentralTot, "Currency"))
							End If
					End Select
				End With


        ' This block sets the payment columns visible. ShowColumns and ResizeColumns at the end of
        ' the method then hide whatever the current mode does not use.
        With TDBGrid.Splits(0).DisplayColumns(j)
          .AllowSizing = False
          Select Case CType(j, GridCons)
            Case GridCons.cPasID
              .DataColumn.Caption = "PID"
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = False
              .Width = 0
            Case GridCons.cInvoiceNr
              .DataColumn.Caption = LoadResString(36)
              .Visible = True
            Case GridCons.cNote
              .DataColumn.Caption = LoadResString(4955)
              .Visible = True
            Case GridCons.cInvoiceDate
              .DataColumn.Caption = LoadResString(9) '"Fakturadato"
              .Visible = True
            Case GridCons.cPaymentDate
              .DataColumn.Caption = LoadResString(4978) '"Betalingsdato"
              .Visible = True
            Case GridCons.cSignDate
              .DataColumn.Caption = ProjectResources.LSTREGN_SignDate
              .Visible = hasSignatureDate
            Case GridCons.cPasNr
              .DataColumn.Caption = LoadResString(11)  '"Pasientnr."
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cName
              .DataColumn.Caption = LoadResString(29)
              .Visible = True
            Case GridCons.cAdress
              .DataColumn.Caption = LoadResString(12)
              .Visible = True
            Case GridCons.cAmount
              .DataColumn.Caption = LoadResString(19) '"Sum"
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cRest
              .DataColumn.Caption = LoadResString(2110)
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cBank
              .DataColumn.Caption = LoadResString(3385)
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cCash
              .DataColumn.Caption = LoadResString(31)  '"Kontant"
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cCard
              .DataColumn.Caption = LoadResString(3319) '"Kort"
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cCreditCard
              .DataColumn.Caption = LoadResString(3386)
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cCentral
              .DataColumn.Caption = LoadResString(3333)
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
          End Select
        End With

      Next

    End With
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

' Reached after a successful rebuild and also straight from the Stopp check. A State of 0 means
' the recordset is closed, so Close is called only on an open one.
GetData_noDBAccess:
    If Not rs.State = 0 Then rs.Close()
    rs = Nothing


		' Reapplies widths, column 4 visibility and the per-mode payment columns after the binding
		' loop has changed them.
		ResizeColumns(False)
		ShowColumns()

		Exit Sub

' Restores the cursor, reports the error and closes the recordset if it is still open. Grid layout
' is not reapplied on this path.
GetData_Error:

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		VisErr("RPTRegn, GetData")
		If rs IsNot Nothing AndAlso Not rs.State = 0 Then rs.Close()
		Err.Clear()
	End Sub

  ''' <summary>
  ''' Runs once from the Load handler. It adds the 16 columns to arrGrid in GridCons order, with a
  ''' type and a width each, binds the grid and sets captions and formats. An error leaves
  ''' gridInitialized False, which keeps later resize events away from ResizeColumns.
  ''' </summary>
  Private Sub IniTDBGrid()

    On Error GoTo IniTDBGrid_error

    With arrGrid
      ' The position of each AppendColumn call is its GridCons index. Adding, removing or
      ' reordering a call requires the same change in the enum.
      .AppendColumn("PID", Type.GetType("System.Int32"), 0)
      .AppendColumn(LoadResString(36), Type.GetType("System.String"), 60) ' Fakturanummer
      .AppendColumn(LoadResString(4955), Type.GetType("System.String"), 90) ' Kommentarfelt
      .AppendColumn(LoadResString(9), Type.GetType("System.String"), 70) ' "Fakturadato"
      .AppendColumn(LoadResString(4978), Type.GetType("System.String"), 70) ' Betalt
      .AppendColumn(ProjectResources.LSTREGN_SignDate, Type.GetType("System.String"), 70) ' SignDato
      .AppendColumn(LoadResString(11), Type.GetType("System.Decimal"), 60) ' Pas.nr.
      .AppendColumn(LoadResString(29), Type.GetType("System.String"), 150) ' Navn
      .AppendColumn(LoadResString(12), Type.GetType("System.String"), 150) ' Adresse
      .AppendColumn(LoadResString(19), Type.GetType("System.Decimal"), 80) ' Sum
      .AppendColumn(LoadResString(2110), Type.GetType("System.Decimal"), 80) ' Rest
      .AppendColumn(LoadResString(3385), Type.GetType("System.Decimal"), 80) ' Igen - Bank
      .AppendColumn(LoadResString(31), Type.GetType("System.Decimal"), 80) ' Kontant
      .AppendColumn(LoadResString(3319), Type.GetType("System.Decimal"), 80) ' Kort
      .AppendColumn(LoadResString(8208), Type.GetType("System.Decimal"), 80) ' Kreditkort
      .AppendColumn(LoadResString(3333), Type.GetType("System.Decimal"), 80) ' Betalt via sentralregning
    End With

    ' Binding must follow the column creation so that DisplayColumns(i) exists for every index in
    ' the loop below.
    With TDBGrid
      .DataSource = arrGrid.DataTable
      .Rebind(False)

      Dim i As Short
      For i = 0 To GridCons.cCentral
        With TDBGrid.Splits(0).DisplayColumns(i)
          .AllowSizing = False
          Select Case CType(i, GridCons)
            Case GridCons.cPasID
              .DataColumn.Caption = "PID"
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = False
              .Width = 0
            Case GridCons.cInvoiceNr
              .DataColumn.Caption = LoadResString(36) ' "Fakturanummer"
              .Visible = True
            Case GridCons.cNote
              .DataColumn.Caption = LoadResString(4955) ' "Kommentarfelt"
              .Visible = True
            Case GridCons.cInvoiceDate
              .DataColumn.Caption = LoadResString(9) ' "Fakturadato"
              .Visible = True
            Case GridCons.cPaymentDate
              .DataColumn.Caption = LoadResString(4978) ' "Betalt"
              .Visible = True
            Case GridCons.cSignDate
              .DataColumn.Caption = ProjectResources.LSTREGN_SignDate
              .Visible = CBool(ShowSignDate())
            Case GridCons.cPasNr
              .DataColumn.Caption = LoadResString(11) ' "Pas.nr."
              .DataColumn.NumberFormat = "General Number"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cName
              .DataColumn.Caption = LoadResString(29) 'Navn
              .Visible = True
            Case GridCons.cAdress
              .DataColumn.Caption = LoadResString(12) 'Adresse
              .Visible = True
            Case GridCons.cAmount
              .DataColumn.Caption = LoadResString(19) ' Sum              
              .DataColumn.NumberFormat = "Currency"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cRest
              .DataColumn.Caption = LoadResString(2110) ' Rest              
              .DataColumn.NumberFormat = "Currency"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cBank
              .DataColumn.Caption = LoadResString(3385) 'Igen - Bank
              .DataColumn.NumberFormat = "Currency"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cCash
              .DataColumn.Caption = LoadResString(31) '"Kontant"
              .DataColumn.NumberFormat = "Currency"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cCard
              .DataColumn.Caption = LoadResString(3319) '"Kort"
              .DataColumn.NumberFormat = "Currency"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cCreditCard
              .DataColumn.Caption = LoadResString(3386) ' "Igen - Kort"
              .DataColumn.NumberFormat = "Currency"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
            Case GridCons.cCentral
              .DataColumn.Caption = LoadResString(3333) '"Betalt via FR"
              .DataColumn.NumberFormat = "Currency"
              .Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
              .Visible = True
          End Select
        End With

      Next
    End With

    With TDBGrid
      .AllowColMove = False
      .AllowColSelect = False
      .AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
      .ExtendRightColumn = True
      .AlternatingRows = True
      .ColumnFooters = True
      .FooterStyle.BackColor = System.Drawing.Color.Yellow
    End With

    ' Set last, so that only a complete setup enables resize handling.
    gridInitialized = True
    Exit Sub

IniTDBGrid_error:
    VisErr("RPTRegn, iniTDBGrid")
    Err.Clear()

  End Sub

  Private Sub Translate()

    ' A failing resource lookup skips that caption instead of stopping the form from loading.
    On Error Resume Next

    Me.Text = LoadResString(4951)
    Me.cmdSelect.Text = LoadResString(22)
    Me.FaktOpt.Text = LoadResString(4953)
    Me.KvittOpt.Text = LoadResString(4954)
    cmdClose.Text = LoadResString(4)

    Label2.Text = LoadResString(8)
    Label1.Text = LoadResString(7)

    

  End Sub

  Private Sub TDBGrid_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid.DoubleClick
    On Error Resume Next

    ' Column 0 holds the actor ID written by GetData. A zero value does not open anything, and On
    ' Error Resume Next covers an empty grid or an unbound row.
    If TDBGrid.Item(TDBGrid.Row, 0) <> 0 Then
      PasVelg(CInt(TDBGrid.Item(TDBGrid.Row, 0)), False)
    End If

	End Sub

  'Grid event
  Private Sub TDBGrid_HeadClick(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles TDBGrid.HeadClick
    On Error Resume Next

  End Sub

  ''' <summary>
  ''' Widths are given in twips and converted to pixels. At 96 DPI, 15 twips make one pixel, so 1000
  ''' twips become 67 pixels after CInt. With bPrint False, the address column (8) takes the
  ''' remaining width; with True, it gets a fixed 2000 twips and footers are turned off.
  ''' </summary>
  Private Sub ResizeColumns(ByRef bPrint As Boolean)

    TDBGrid.Splits(0).DisplayColumns(1).Width = CInt(VB6.TwipsToPixelsX(800))
    TDBGrid.Splits(0).DisplayColumns(2).Width = CInt(VB6.TwipsToPixelsX(1200))
    TDBGrid.Splits(0).DisplayColumns(3).Width = CInt(VB6.TwipsToPixelsX(1000))

    ' Column 4 is the payment date, which only FaktOpt rows fill, so in KvittOpt mode it is hidden
    ' and given zero width.
    If FaktOpt.Checked Then
      TDBGrid.Splits(0).DisplayColumns(4).Visible = True
      TDBGrid.Splits(0).DisplayColumns(4).Width = CInt(VB6.TwipsToPixelsX(1000))
    Else
      TDBGrid.Splits(0).DisplayColumns(4).Visible = False
      TDBGrid.Splits(0).DisplayColumns(4).Width = 0
    End If

    ' The signature-date column is sized only when ShowSignDate holds. Its visibility in the other
    ' case is left to GetData and IniTDBGrid.
    If ShowSignDate() Then
      TDBGrid.Splits(0).DisplayColumns(5).Visible = True
      TDBGrid.Splits(0).DisplayColumns(5).Width = CInt(VB6.TwipsToPixelsX(1000))
    End If

    TDBGrid.Splits(0).DisplayColumns(6).Width = CInt(VB6.TwipsToPixelsX(800))
    TDBGrid.Splits(0).DisplayColumns(7).Width = CInt(VB6.TwipsToPixelsX(2000))

    TDBGrid.Splits(0).DisplayColumns(9).Width = CInt(VB6.TwipsToPixelsX(1000))

    TDBGrid.Splits(0).DisplayColumns(10).Width = CInt(VB6.TwipsToPixelsX(1000))
    TDBGrid.Splits(0).DisplayColumns(11).Width = CInt(VB6.TwipsToPixelsX(1000))
    TDBGrid.Splits(0).DisplayColumns(12).Width = CInt(VB6.TwipsToPixelsX(1000))
    TDBGrid.Splits(0).DisplayColumns(13).Width = CInt(VB6.TwipsToPixelsX(1000))
    TDBGrid.Splits(0).DisplayColumns(14).Width = CInt(VB6.TwipsToPixelsX(1000))
    TDBGrid.Splits(0).DisplayColumns(15).Width = CInt(VB6.TwipsToPixelsX(1000))

    If bPrint Then

      TDBGrid.ColumnFooters = False
      TDBGrid.Splits(0).DisplayColumns(8).Width = CInt(VB6.TwipsToPixelsX(2000))
    Else

      TDBGrid.ColumnFooters = True
      ' The address column gets the grid width minus the scrollbar, a 500-twip margin and the
      ' widths of columns 1, 2, 3, 4, 6, 7, 9, 12 and 13. In FaktOpt mode columns 10, 11 and 14,
      ' which ShowColumns makes visible there, are also deducted.
      TDBGrid.Splits(0).DisplayColumns(8).Width = CInt(TDBGrid.Width - TDBGrid.VScrollBar.Width - VB6.TwipsToPixelsX(500) - TDBGrid.Splits(0).DisplayColumns(1).Width - TDBGrid.Splits(0).DisplayColumns(2).Width - TDBGrid.Splits(0).DisplayColumns(3).Width - TDBGrid.Splits(0).DisplayColumns(4).Width - TDBGrid.Splits(0).DisplayColumns(6).Width - TDBGrid.Splits(0).DisplayColumns(7).Width - TDBGrid.Splits(0).DisplayColumns(9).Width - TDBGrid.Splits(0).DisplayColumns(12).Width - TDBGrid.Splits(0).DisplayColumns(13).Width)
      If FaktOpt.Checked Then
        TDBGrid.Splits(0).DisplayColumns(8).Width = TDBGrid.Splits(0).DisplayColumns(8).Width - TDBGrid.Splits(0).DisplayColumns(10).Width - TDBGrid.Splits(0).DisplayColumns(11).Width
        TDBGrid.Splits(0).DisplayColumns(8).Width = TDBGrid.Splits(0).DisplayColumns(8).Width - TDBGrid.Splits(0).DisplayColumns(14).Width
      ElseIf KvittOpt.Checked Then
      End If

    End If
    TDBGrid.Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
    TDBGrid.Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
    TDBGrid.Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
    TDBGrid.Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
    TDBGrid.Splits(0).DisplayColumns(12).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
    TDBGrid.Splits(0).DisplayColumns(13).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
    TDBGrid.Splits(0).DisplayColumns(14).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
    TDBGrid.Splits(0).DisplayColumns(15).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
    TDBGrid.Refresh()

  End Sub

  ''' <summary>
  ''' Print-only layout with wider numeric columns and right-aligned headings. Print calls it before
  ''' the report is built and calls ResizeColumns(False) afterwards to return to the screen layout.
  ''' </summary>
  Private Sub ResizeColumnsForPrint()

    TDBGrid.Splits(0).DisplayColumns(1).Width = CInt(VB6.TwipsToPixelsX(900))
    TDBGrid.Splits(0).DisplayColumns(2).Width = CInt(VB6.TwipsToPixelsX(1000))
    TDBGrid.Splits(0).DisplayColumns(3).Width = CInt(VB6.TwipsToPixelsX(1200))

    If FaktOpt.Checked Then
      TDBGrid.Splits(0).DisplayColumns(4).Visible = True
      TDBGrid.Splits(0).DisplayColumns(4).Width = CInt(VB6.TwipsToPixelsX(895))
      TDBGrid.Splits(0).DisplayColumns(4).Width = CInt(VB6.TwipsToPixelsX(1200))
    Else
      TDBGrid.Splits(0).DisplayColumns(4).Visible = False
      TDBGrid.Splits(0).DisplayColumns(4).Width = 0
    End If

    TDBGrid.Splits(0).DisplayColumns(6).Width = CInt(VB6.TwipsToPixelsX(800))

    ' User setting 9000/10 decides whether the name column is printed. Boolean.Parse raises an
    ' error if the stored text is not a Boolean, and that error is handled by Print's error
    ' handler.
    If Boolean.Parse(CStr(_opusSetting.GetSetting(9000, CByte(10), OPUS.Main.SettingType.User))) Then
      TDBGrid.Splits(0).DisplayColumns(7).Width = CInt(VB6.TwipsToPixelsX(2200))
      TDBGrid.Splits(0).DisplayColumns(7).Visible = True
    Else
      TDBGrid.Splits(0).DisplayColumns(7).Visible = False
    End If

    TDBGrid.Splits(0).DisplayColumns(9).Width = CInt(VB6.TwipsToPixelsX(1400))
    TDBGrid.Splits(0).DisplayColumns(10).Width = CInt(VB6.TwipsToPixelsX(1400))
    TDBGrid.Splits(0).DisplayColumns(11).Width = CInt(VB6.TwipsToPixelsX(1400))
    TDBGrid.Splits(0).DisplayColumns(12).Width = CInt(VB6.TwipsToPixelsX(1400))
    TDBGrid.Splits(0).DisplayColumns(13).Width = CInt(VB6.TwipsToPixelsX(1400))
    TDBGrid.Splits(0).DisplayColumns(14).Width = CInt(VB6.TwipsToPixelsX(0))

    TDBGrid.Splits(0).DisplayColumns(15).Width = CInt(VB6.TwipsToPixelsX(0))
    TDBGrid.Splits(0).DisplayColumns(14).Width = CInt(VB6.TwipsToPixelsX(1400))

    ' User setting 9000/12 decides in the same way whether the address column is printed.
    If Boolean.Parse(CStr(_opusSetting.GetSetting(9000, CByte(12), OPUS.Main.SettingType.User))) Then
      TDBGrid.Splits(0).DisplayColumns(8).Width = CInt(VB6.TwipsToPixelsX(3000))
      TDBGrid.Splits(0).DisplayColumns(8).Visible = True
    Else
      TDBGrid.Splits(0).DisplayColumns(8).Visible = False
    End If

    ' Numeric headings are right-aligned for printing. ResizeColumns sets them back to General for
    ' the screen.
    TDBGrid.Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
    TDBGrid.Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
    TDBGrid.Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
    TDBGrid.Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
    TDBGrid.Splits(0).DisplayColumns(12).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
    TDBGrid.Splits(0).DisplayColumns(13).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
    TDBGrid.Splits(0).DisplayColumns(14).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
    TDBGrid.Splits(0).DisplayColumns(15).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
    TDBGrid.Refresh()

  End Sub

  ''' <summary>
  ''' Applies the print layout, fills the report with header lines from WkrPrint, the logo and the
  ''' mode's title, records an audit entry, prints, and then restores the grid's text, striping and
  ''' screen layout. The grid object itself is handed to the report.
  ''' </summary>
  Private Sub Print()

    Dim strHead As String
    Dim lSuppBack As String
    Dim frmP As rptTrueDBGrid

    On Error GoTo Print_Error

    ' The layout must be set before the grid is handed to the report, which prints the grid as it
    ' stands.
    ResizeColumnsForPrint()

    If KvittOpt.Checked Then
      strHead = KvittOpt.Text
    Else
      strHead = FaktOpt.Text
    End If

    frmP = New rptTrueDBGrid
    frmP.PageSettings.Margins.Left = 1
    ' FaktOpt mode shows more columns, so it prints landscape with a narrower left margin.
    If FaktOpt.Checked Then
      frmP.PageSettings.Margins.Left = 0.8!
      frmP.bOrientationLandscape = True
		End If
    frmP.Grid = TDBGrid
    'Fjerner striping i gridet
    lSuppBack = TDBGrid.Text
    ' Striping is turned off for the printout and turned back on after PrintReport returns.
    TDBGrid.AlternatingRows = False
    'Info to print header:
    WkrPrint.IniWorker(pubWID, pubCID)

    frmP.C1.Text = WkrPrint.PrintLine_Renamed(1)
    frmP.C2.Text = WkrPrint.PrintLine_Renamed(2)
    frmP.C3.Text = WkrPrint.PrintLine_Renamed(3)
    frmP.C4.Text = WkrPrint.PrintLine_Renamed(4)
    frmP.C5.Text = WkrPrint.PrintLine_Renamed(5)
    frmP.C6.Text = WkrPrint.PrintLine_Renamed(6)
    If Not WkrPrint.LogoType Is Nothing Then
      frmP.Logo.Image = WkrPrint.LogoType
		End If

		' Each mode writes its own audit event, so invoice-list and receipt-list printouts can be
		' told apart.
		If FaktOpt.Checked Then
			frmP.lblHeader.Text = LoadResString(4953) 'Faktura - liste
      Call Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintInvList, clsAudit.AuditSeverity.Low, "Print Invoice List", False)
    Else
      frmP.lblHeader.Text = LoadResString(4954) 'Kvittering - liste
      Call Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintReceiptList, clsAudit.AuditSeverity.Low, "Print Receipt List", False)
    End If

    frmP.A2.Text = LoadResString(7) & " " & CStr(cboDato0.Value.ToShortDateString) & "  " & LoadResString(8) & " " & CStr(cboDato1.Value.ToShortDateString)

    frmP.A1.Text = LoadResString(712) & " " & CStr(Now.ToShortDateString)

    ' The saved grid text is passed along and restored afterwards, and the screen column layout is
    ' then rebuilt.
    OPUS.UI.General.PrintUI.PrintReport(frmP, lSuppBack, OPUS.UI.General.PrintType.Report)
		TDBGrid.Text = lSuppBack
		TDBGrid.AlternatingRows = True

		ResizeColumns(False)

		Exit Sub

Print_Error:
		VisErr("frmPaymentView, imgPrint_Click")
		Err.Clear()
	End Sub

	Private Sub PrintGrid()
    UI.General.UserMessage.ShowInformation(Me, "TODO: rptRegn.PrintGrid")

		Dim strHead As String
		Dim frmP As rptTrueDBGrid

		On Error GoTo Print_Error

		ResizeColumns(True)

		If KvittOpt.Checked Then
			strHead = KvittOpt.Text
		Else
			strHead = FaktOpt.Text 'Saksart
		End If

		frmP = New rptTrueDBGrid
		With frmP
			.bDontShowGrid = Not Boolean.Parse(CStr(_opusSetting.GetSetting(9000, CByte(11), OPUS.Main.SettingType.User)))
			.bShowPageNo = True
			.bAlignCenter = True
			.Grid = TDBGrid
			.PageSettings.Margins.Top = CSng(0.3472222)
			.PageSettings.Margins.Bottom = CSng(0.2777778)
			.PageSettings.Margins.Left = CSng(0.3472222)
			.PageSettings.Margins.Right = CSng(0.06944445)

			.Document.Name = strHead 

			Call WkrPrint.IniWorker(pubWID, pubCID)
			.C1.Text = WkrPrint.PrintLine_Renamed(1)
			.C2.Text = WkrPrint.PrintLine_Renamed(2)
			.C3.Text = WkrPrint.PrintLine_Renamed(3)
			.C4.Text = WkrPrint.PrintLine_Renamed(4)
			.C5.Text = WkrPrint.PrintLine_Renamed(5)
			.C6.Text = WkrPrint.PrintLine_Renamed(6)
			.C7.Text = WkrPrint.PrintLine_Renamed(7)

			.Logo.Image = WkrPrint.LogoType
			.lblHeader.Text = strHead

			.A1.Text = LoadResString(48) & " " & cboDato0.Text & " - " & cboDato1.Text


			.lblReportFooter.Text = LoadResString(4965) & ":  " & TDBGrid.Columns(3).FooterText & "           " & TDBGrid.Columns(8).FooterText & "     " & TDBGrid.Columns(9).FooterText & "    "
			.lblReportFooter.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
			.lblReportFooter.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom

      OPUS.UI.General.PrintUI.PrintReport(frmP, OPUS.UI.General.PrintType.Report)
		End With
		frmP = Nothing

		ResizeColumns(False)

		Exit Sub

Print_Error:
		VisErr("Omsetn2, PrintGrid")
		Err.Clear()
  End Sub

  ''' <summary>
  ''' Recomputes the address column's leftover width whenever the grid is resized, but only after
  ''' IniTDBGrid has completed.
  ''' </summary>
  Private Sub TDBGrid_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDBGrid.Resize
    If gridInitialized Then
      ResizeColumns(False)
    End If
  End Sub

  ''' <summary>
  ''' Opens the settings form modally, centred on this form, and continues only when it closes.
  ''' </summary>
  Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
    Dim settingsDialog As Form = CType(New frmLSTREGNSettings, Form)
    settingsDialog.StartPosition = FormStartPosition.CenterParent
    settingsDialog.ShowDialog()

  End Sub

  ''' <summary>
  ''' Returns the negated sum of Hon for one ID and Kode, limited to one CodeX unless _CodeX is -1.
  ''' For example, grouped rows (2000, CodeX 0, -500) and (2000, CodeX 1, -200) give 700 with _CodeX
  ''' -1 and 500 with _CodeX 0.
  ''' </summary>
  Private Function GetPayments(_FaktID As Integer, _Kode As Integer, Optional _CodeX As Integer = -1) As Double
    'Will loop thru one ressult set from DB.
    Dim sum As Double = 0

    ' The grouped result is cached in ds and queried again only when the invoice ID changes. The
    ' four back-to-back calls GetData makes per invoice therefore cost one query. The cache is
    ' cleared at the start of each GetData run.
    If currentFaktID <> _FaktID Then
      Dim psql As New StringBuilder

      psql.Append("SELECT Sum(Hon) AS HonSum, " & vbCrLf)
      psql.Append("       Kode, " & vbCrLf)
      psql.Append("       CodeX " & vbCrLf)
      psql.Append("FROM   Journal " & vbCrLf)
      psql.Append("WHERE  FaktID = " & _FaktID & vbCrLf)
      psql.Append("       AND Kode IN ( 2000, 2100, 2200, 2300 ) " & vbCrLf)
      psql.Append("GROUP  BY Kode, " & vbCrLf)
      psql.Append("          CodeX ")

      ds = DatabaseFactory.ExecuteDataSet(psql.ToString(), Nothing, Nothing, Nothing, 30, CommandType.Text)
      currentFaktID = _FaktID
    End If

    ' With no payment rows for this ID, 0 is returned without negation, which gives the same
    ' value.
    If ds.Tables(0).Rows.Count = 0 Then
      Return sum
    End If

    Dim dr As DataRow
    ' The grouped query returns one row per Kode and CodeX pair, so more than one row can match a
    ' single Kode and their sums are added together.
    For Each dr In ds.Tables(0).Rows
      If _Kode = IkkeNullTall(dr("Kode")) Then
        If _CodeX = -1 Then
          sum = sum + IkkeNullTall(dr("HonSum"))
        Else
          If _CodeX = IkkeNullTall(dr("CodeX")) Then
            sum = sum + IkkeNullTall(dr("HonSum"))
          End If
        End If
      End If

    Next

    ' Journal amounts are negated so that GetData can show and sum payments as positive values.
    Return sum * -1
  End Function

  ''' <summary>
  ''' Hides all payment-related columns first, then shows the set for the current mode. FaktOpt mode
  ''' shows rest, bank, cash, card and credit card; KvittOpt mode shows cash and card. The central
  ''' column is not made visible here in either mode.
  ''' </summary>
  Private Sub ShowColumns()

    TDBGrid.Splits(0).DisplayColumns(GridCons.cRest).Visible = False
    TDBGrid.Splits(0).DisplayColumns(GridCons.cBank).Visible = False
    TDBGrid.Splits(0).DisplayColumns(GridCons.cCash).Visible = False
    TDBGrid.Splits(0).DisplayColumns(GridCons.cCard).Visible = False
    TDBGrid.Splits(0).DisplayColumns(GridCons.cCreditCard).Visible = False
    TDBGrid.Splits(0).DisplayColumns(GridCons.cCentral).Visible = False

    If FaktOpt.Checked Then
      TDBGrid.Splits(0).DisplayColumns(GridCons.cRest).Visible = True
      TDBGrid.Splits(0).DisplayColumns(GridCons.cBank).Visible = True
      TDBGrid.Splits(0).DisplayColumns(GridCons.cCash).Visible = True
      TDBGrid.Splits(0).DisplayColumns(GridCons.cCard).Visible = True
      TDBGrid.Splits(0).DisplayColumns(GridCons.cCreditCard).Visible = True
    ElseIf KvittOpt.Checked Then
      TDBGrid.Splits(0).DisplayColumns(GridCons.cCash).Visible = True
      TDBGrid.Splits(0).DisplayColumns(GridCons.cCard).Visible = True
    End If
  End Sub

  ''' <summary>
  ''' True only when the application country is Denmark and FaktOpt is checked. It is declared
  ''' without a return type, so callers convert the result with CBool or use it directly in If.
  ''' </summary>
  Private Function ShowSignDate()
    Return OPUS.[Global].OpusGlobal.Instance().App.Country = OPUS.Main.OpusCountry.Denmark AndAlso FaktOpt.Checked
  End Function

#End Region


End Class
