' Builds an invoice report from one payment row and its journal lines, then adds a payment slip at
' the end. ReportStart reads the payment row for modFaktura.prnFaktId to get the invoice amount,
' date, type and any instalment total. It then opens a forward-only recordset of journal lines.
' Detail_Format walks that recordset, printing one line per record when Spes is set or one summary
' line otherwise. Running totals kept in class fields feed the footer labels, and dblPatAvg or
' TotalSum becomes the slip amount. ReportFooter_Format sets GroupEnd, which PageFooter_Format
' waits for before choosing one of four slip layouts from bBank and WkrPrint.UseOCR.
Partial Public Class rptSFaktura
	Inherits DataDynamics.ActiveReports.ActiveReport

	'UPGRADE_NOTE: Object rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
	Dim i As Integer
	''' <summary>
	''' Opened in ReportStart, read forward once by Detail_Format, and closed in ReportEnd or
	''' QueryClose; the forward-only cursor means records cannot be revisited.
	''' </summary>
	Dim rs As ADODB.Recordset
	''' <summary>
	''' Set when Detail_Format reads past the last record.
	''' </summary>
	Dim RptEnd As Boolean
	''' <summary>
	''' Set by ReportFooter_Format; PageFooter_Format adds the payment slip only once it is true.
	''' </summary>
	Dim GroupEnd As Boolean
	Dim AdelSum As Double
	Dim HKArvode As Double
	''' <summary>
	''' Sum of Hon over the journal lines processed so far. It is the base of the reimbursement
	''' label and the slip amount for patient numbers -32000 and -32001.
	''' </summary>
	Dim TotalSum As Double
	Dim TVRDelSum As Double
	''' <summary>
	''' When true, Detail_Format prints each journal line separately; when false, it folds all lines
	''' into one summary line.
	''' </summary>
	Public Spes As Boolean
	''' <summary>
	''' Invoice amount with the sign flipped from the Bel or RestBel column, so a negative stored
	''' amount gives a positive value and the credit invoice header.
	''' </summary>
	Dim FaktHon As Double
	Dim FaktDate As Date
	''' <summary>
	''' Total from the instalment query in ReportStart, zero when the payment row has no
	''' instalments; it is added to the patient share in the Spes path.
	''' </summary>
	Dim AvtHon As Double
	''' <summary>
	''' ATB, STB and STE are running sums of RefHon, RefTB and FKHon1 over Kode 32001 rows of
	''' insurance system 200807; each is subtracted from the reimbursement label.
	''' </summary>
	Dim ATB As Double
	Dim STB As Double
	Dim STE As Double
	Dim FKArvode As Double
	''' <summary>
	''' Patient share, the same value shown in lblPatAvg, kept as a number for the OCR row and
	''' amount on the payment slips.
	''' </summary>
	Dim dblPatAvg As Double
	''' <summary>
	''' Reference passed into the OCR row builders and printed separately on the BG41 slip.
	''' </summary>
	Public strOCRRef As String
	''' <summary>
	''' When true, PageFooter_Format adds no payment slip.
	''' </summary>
	Public bMainInvoice As Boolean
	''' <summary>
	''' High-cost records fetched once in ReportStart for GLBPID and queried per line by
	''' Svensk.CalculateTotalHighCostAmount.
	''' </summary>
	Private _dsRecordsHighCost As DataSet
	''' <summary>
	''' Read by ShowSTE to decide whether the STE label pair shows; ReportStart sets it false for
	''' internal installations and otherwise decides by invoice date.
	''' </summary>
	Private _showSTE As Boolean
	''' <summary>
	''' Read once at construction; it switches ReportStart to the internal layout and turns off STE.
	''' </summary>
	Private _isInternal As Boolean = OPUS.Global.OpusGlobal.Instance().App.Internal
	''' <summary>
	''' Payer name and address fields are copied unchanged into whichever slip PageFooter_Format
	''' builds, so they need values before the report runs.
	''' </summary>
	Public strName As String
	Public strAddress1 As String
	Public strAddress2 As String
	Public strCity As String
	Public strPostalcode As String
	''' <summary>
	''' Preformatted date texts copied as they are onto the slip.
	''' </summary>
	Public strInvoiceDate As String
	Public strInterestDate As String
       ''' <summary>
       ''' Stores the bank flag, which later chooses Bankgiro over Plusgiro slips, and sets the page
       ''' margins after the designer components are initialised.
       ''' </summary>
       Public Sub New(ByRef bank As Boolean)
           MyBase.New()

           InitializeComponent()

           bBank = bank
           Me.PageSettings.Margins.Left = 0
           Me.PageSettings.Margins.Top = 0.4
           Me.PageSettings.Margins.Right = 0.15748031
           Me.PageSettings.Margins.Bottom = 0.55
       End Sub
       Public bBank As Boolean
       Public bBehDato As Boolean = False
       ''' <summary>
       ''' Chooses which code column Detail_Format shows in DTakst: InternalCode, PriceCode, or
       ''' TakstID for any other value.
       ''' </summary>
       Public InvoiceExportType As Main.eInvoiceExportType

       ''' <summary>
       ''' Errors here are ignored through On Error Resume Next, so a recordset that is already
       ''' closed or released does not stop the close.
       ''' </summary>
       Private Sub ActiveReport_QueryClose(ByVal Cancel As Integer, ByVal CloseMode As Integer)

           On Error Resume Next

           If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
           rs = Nothing

       End Sub

       ''' <summary>
       ''' Checks for Nothing and closed state first, so it does nothing when QueryClose has already
       ''' released rs.
       ''' </summary>
       Private Sub rptSFaktura_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
           If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
           rs = Nothing
       End Sub

       ''' <summary>
       ''' Prepares all state before the first detail: layout switches, the invoice amount and
       ''' instalment total from Betaling, then the journal recordset that Detail_Format consumes,
       ''' and finally resets every running total. The Betaling read is closed before rs is reused
       ''' for the journal query, so the order of the two Open calls matters.
       ''' </summary>
       Private Sub rptSFaktura_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart


           Dim intFakturaType As Integer
           Dim strRecAccount As String

           ' The internal layout hides the tooth, surface, code, minute and insurance columns and
           ' labels, widens the description to span their space, and relabels the amount column.
           If _isInternal Then
               SetBusinessInfoInternalSv()
               rtxtInternal.Visible = True
               logoInternal.Visible = True
               C1.Visible = False
               C2.Visible = False
               C3.Visible = False
               C4.Visible = False
               C5.Visible = False
               C6.Visible = False
               C7.Visible = False
               C8.Visible = False
               Label2.Visible = False
               Label3.Visible = False
               Label4.Visible = False
               Label5.Visible = False
               Label9.Visible = False
               Label12.Visible = False
               Label14.Visible = False
               Label15.Visible = False
               Label17.Visible = False
               DTann.Visible = False
               DFlate.Visible = False
               DTakst.Visible = False
               DMin.Visible = False
               lblATB.Visible = False
               lblSTB.Visible = False
               lblFKArvode.Visible = False
               lblPatAvg.Visible = False
               Label6.Location = New System.Drawing.PointF(1.083, 2.646)
               Dbesk.Location = New System.Drawing.PointF(1.083, 0)
               Dbesk.Size = New System.Drawing.SizeF(6, 0.188)
               Label7.Text = "Pris"
           End If

           ' Relabels the date column; Detail_Format then prefers BehDato and appends the staff
           ' name to each description.
           If bBehDato Then
               Label1.Text = "Beh datum"
           End If

           rs = New ADODB.Recordset
           ' Reads the payment row for the invoice; only the current (first) row is used.
           rs.Open("SELECT Dato, Bel, RestBel, AntAvdrag, Type FROM Betaling WHERE ID=" & modFaktura.prnFaktId, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
           intFakturaType = rs.Fields("Type").Value
           strRecAccount = "Bel"
           ' Chooses the amount column. With _isOriginal, only types 1 and 3 use RestBel and the
           ' rest use Bel; otherwise RestBel is always used. Example: _isOriginal, type 2, Bel
           ' -1200 gives FaktHon 1200.
           If _isOriginal Then
               If intFakturaType = 1 OrElse intFakturaType = 3 Then
                   strRecAccount = "RestBel"
               End If
           Else
               strRecAccount = "RestBel"
           End If
           FaktHon = -1 * rs.Fields(strRecAccount).Value
           FaktDate = rs.Fields("Dato").Value

           ' Only invoices with instalments query Journal; @FaktDate holds the date of this
           ' invoice's Kode 22000 row. With _isOriginal, the sum also takes certain Kode 2000 to
           ' 2300 rows chosen by CodeY, plus Kode 2500, 7500 and 7501 rows dated after that date.
           ' Each row contributes FaktHon, or -Hon when FaktHon is Null.
           If DataKonv.IkkeNullTall(rs.Fields("AntAvdrag").Value) > 0 Then
               Dim strAvtalsSQL As String
               strAvtalsSQL = "DECLARE @FaktDate DATE = (SELECT Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & modFaktura.prnFaktId & ") "
               strAvtalsSQL &= "SELECT SUM(ISNULL(FaktHon, -Hon)) FROM Journal WHERE (Kode = 22000 AND RefTBID IN (SELECT ID FROM Journal WHERE Kode = 22000 AND FaktID = " & modFaktura.prnFaktId & "))"
               If _isOriginal Then
                   strAvtalsSQL &= " OR (((Kode IN (2000, 2100) AND CodeY = 1) OR (Kode IN (2200, 2300) AND CodeY = 0)) AND FaktID = " & modFaktura.prnFaktId & ")"
                   strAvtalsSQL &= " OR (Kode IN (2500, 7500, 7501) AND CONVERT(Date, Dato) > @FaktDate AND FaktID = " & modFaktura.prnFaktId & ")"
               End If

               AvtHon = DataKonv.IkkeNullTall(modODBC.sqlGet(strAvtalsSQL, True, Nothing))
           Else
               AvtHon = 0
           End If

           ' Closes the Betaling read so the same recordset object can open the journal query.
           rs.Close()

           Dim strSQL As String

           ' With _isOriginal, only rows before the invoice's Kode 22000 row and dated no later
           ' than it are taken; types 1 and 3 also take Kode 2500, 7500 and 7501 rows up to that
           ' date. Otherwise every non-22000 row of the invoice is taken. Both queries order by
           ' Dato, which sets the print order.
           If _isOriginal Then
               strSQL = "DECLARE @FaktDate DATE = (SELECT Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & modFaktura.prnFaktId & ") "
               strSQL &= "SELECT ID, Dato, BehDato,Tann,FL1,FL2,FL3,FL4,FL5,TakstID, PriceCode, InternalCode,Takst,TidsDebTid,UtskTekst,Tekst,Hon,Kode,RefHon,RefTB, FkHon, FKHon1, FkHon2,InsuranceSystem, DisplayedName, MaterialText FROM Journal "
               strSQL &= "LEFT JOIN Employee ON Journal.BID = Employee.EmployeeLicenseID "
               strSQL &= "WHERE (ID < (SELECT ID FROM Journal WHERE FaktID = " & modFaktura.prnFaktId & "AND Kode = 22000) AND Kode <> 22000 AND CONVERT(Date, Dato) <= @FaktDate AND FaktID = " & modFaktura.prnFaktId & ") "
               If intFakturaType = 1 OrElse intFakturaType = 3 Then
                   strSQL &= "OR (Kode IN (2500, 7500, 7501) AND CONVERT(Date, Dato) <= @FaktDate AND FaktID = " & modFaktura.prnFaktId & ")"
               End If
               strSQL &= " ORDER BY Dato"
           Else
               strSQL = "Select ID, Dato, BehDato,Tann,FL1,FL2,FL3,FL4,FL5,TakstID, PriceCode, InternalCode,Takst,TidsDebTid,UtskTekst,Tekst,Hon,Kode,RefHon,RefTB, FkHon, FKHon1, FkHon2,InsuranceSystem, DisplayedName, MaterialText From Journal left join Employee ON Journal.BID = Employee.EmployeeLicenseID " &
                   "Where Kode <> 22000 And FaktID=" & modFaktura.prnFaktId & " Order By Dato"
           End If


           rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

           ' A positive FaktHon comes from a negative stored amount and switches the header to the
           ' credit invoice text.
           If FaktHon > 0 Then lblHeader.Text = ProjectResources.rpt_CreditInoivce_Text
           _dsRecordsHighCost = OPUS.Global.OpusGlobal.Instance().DentalWebService.GetPatientRecordsTVR2008ForHighCostCalculateAmount(GLBPID, Nothing)
           ' Every running total and counter is reset here because Detail_Format only adds to
           ' them.
           FaktSum = 0
           AdelSum = 0
           HKArvode = 0
           TotalSum = 0
           TVRDelSum = 0

           lblFKArvode.Text = 0
           lblPatAvg.Text = 0

           dblPatAvg = 0
           ATB = 0
           STB = 0
           STE = 0
           FKArvode = 0
           i = 0
           RptEnd = False
           ' Internal installations get no STE row; otherwise the helper decides from the invoice
           ' date alone.
           If _isInternal Then
               _showSTE = False
           Else
               _showSTE = OPUS.BusinessLogic.Helpers.SioValidatorHelper.ShowSTEOnReceipt(FaktDate.Date)
           End If

           ShowSTE()
       End Sub
       ''' <summary>
       ''' Shows the STE label pair when enabled and moves Label17 and lblPatAvg just under
       ''' lblFKArvode, one row lower when STE shows. Example: lblFKArvode at Y 2.0 with height 0.2
       ''' gives Y 2.2, or 2.398 with STE.
       ''' </summary>
       Private Sub ShowSTE()
           Dim yOffset As Single
           If _showSTE Then
               Me.Label16.Visible = True
               Me.lblSTE.Visible = True
               yOffset = 0.198
           End If
           Dim yval As Single = Me.lblFKArvode.Location.Y + Me.lblFKArvode.Height + yOffset
           Me.Label17.Location = New PointF(Me.Label17.Location.X, yval)
           Me.lblPatAvg.Location = New PointF(Me.lblPatAvg.Location.X, yval)
       End Sub
       ''' <summary>
       ''' Fills the internal header with the clinic from WkrPrint by replacing known texts in the
       ''' designer RTF. The address goes in in proper case, the email in lower case, then the phone
       ''' and the fax. Tel2 is used only when Tel1 is blank. A clinic logo, when present, replaces
       ''' the standard logo and is zoomed to fit.
       ''' </summary>
       Private Sub SetBusinessInfoInternalSv()
           Dim ClinicInfo As Rome.Service.Worker = WkrPrint
           Dim strRTF As String = Me.rtxtInternal.RTF
           Dim strAddress As String
           Dim strEmail As String
           strAddress = Trim(ClinicInfo.Adr1) & ", " & Trim(ClinicInfo.PostNo) & " " & Trim(ClinicInfo.PostAdr)
           strEmail = Trim(ClinicInfo.Email).ToLower
           ' Each Replace only has an effect if the RTF contains that exact text.
           strRTF = strRTF.Replace("Exempelvägen 1, 111 11 Exempelstad", StrConv(strAddress, VbStrConv.ProperCase))
           strRTF = strRTF.Replace("info@clinic.example", strEmail)
           Dim strPhoneNo As String
           strPhoneNo = Trim(ClinicInfo.Tel1)
           If strPhoneNo = String.Empty Then strPhoneNo = Trim(ClinicInfo.Tel2)
           strRTF = strRTF.Replace("000-000000", strPhoneNo)
           strRTF = strRTF.Replace("000-000009", Trim(ClinicInfo.Fax))
           Me.rtxtInternal.RTF = strRTF
           If ClinicInfo.LogoType IsNot Nothing Then
               Me.Logo.Visible = False
               Me.logoInternal.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
               Me.logoInternal.Image = ClinicInfo.LogoType
           End If
       End Sub


       ''' <summary>
       ''' Called once per detail section; it moves rs itself and tells the engine through
       ''' LayoutAction whether to lay out, advance and print. On Error Resume Next means a failing
       ''' field read skips just that statement and the rest of the line is still filled.
       ''' </summary>
       Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
           On Error Resume Next
           ' Local, so it starts at zero on every call and covers only the current line.
           Dim HighCostAmount As Decimal

           ' The Spes path handles one record per call; the Else path consumes the whole recordset
           ' in a single call.
           If Not rs.EOF And Spes Then
               ' These rows print nothing of their own. Their amounts go into ATB, STB and STE, or
               ' into FKArvode when none is positive, and the totals labels are refreshed.
               If DataKonv.IkkeNull(rs.Fields("Kode").Value) = 32001 AndAlso DataKonv.IkkeNull(rs.Fields("InsuranceSystem").Value) = "200807" Then
                   If DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) > 0 _
                       OrElse DataKonv.IkkeNullTall(rs.Fields("RefTB").Value) > 0 _
                       OrElse DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value) > 0 Then 'Vid förlängningsrecept skall inte statligt tandvårdsstöd tas med. 
                       'Det skall ligga till grund för några ersättningar för faktura. Den kopplas till ett annat recept.
                       ATB = ATB + rs.Fields("RefHon").Value
                       STB = STB + rs.Fields("RefTB").Value
                       STE = STE + rs.Fields("FKHon1").Value
                       lblATB.Text = Format(ATB, "#,##0.00")
                       lblSTB.Text = Format(STB, "#,##0.00")
                       lblSTE.Text = Format(STE, "#,##0.00")

                       lblFKArvode.Text = Format(TotalSum + FaktHon - AvtHon - ATB - STB - STE, "#,##0.00")

                   Else
                       FKArvode = FKArvode + DataKonv.IkkeNullTall(rs.Fields("FkHon2").Value)
                   End If
                   lblFKArvode.Text = Format(TotalSum + FaktHon - AvtHon - ATB - STB - STE, "#,##0.00")
                   ' Patient share is the flipped invoice amount plus instalments. Example:
                   ' FaktHon -800 and AvtHon 200 give 1000.
                   lblPatAvg.Text = Format(FaktHon * -1 + AvtHon, "#,##0.00")
                   dblPatAvg = Format(FaktHon * -1 + AvtHon, "#,##0.00")
                   lblATB.Text = Format(ATB, "#,##0.00")
                   lblSTB.Text = Format(STB, "#,##0.00")
                   lblSTE.Text = Format(STE, "#,##0.00")
                   rs.MoveNext()

                   ' Neither action for these rows includes MoveLayout, unlike the printed lines
                   ' below; the last record also sets RptEnd.
                   If rs.EOF = True Then
                       RptEnd = True
                       Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.PrintSection
                   Else
                       Me.LayoutAction = CType(8, DataDynamics.ActiveReports.LayoutAction)
                   End If
               Else
                   'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                   DTann.Text = JOURNAL1.GetToothName(DataKonv.IkkeNullTall(rs.Fields("Tann").Value))
                   ' Uses BehDato when it has text and falls back to Dato, so a Null BehDato still
                   ' shows a date.
                   If bBehDato Then
                       If rs.Fields("BehDato").Value.ToString <> "" Then
                           DDato.Text = Format(rs.Fields("BehDato").Value, "Short Date")
                       Else
                           DDato.Text = Format(rs.Fields("Dato").Value, "Short Date")
                       End If
                   Else
                       DDato.Text = Format(rs.Fields("Dato").Value, "Short Date")
                   End If

                   'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                   DMin.Text = DataKonv.IkkeNull(rs.Fields("TidsDebTid").Value)
                   'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                   DFlate.Text = JOURNAL1.Flater(DataKonv.IkkeNullTall(rs.Fields("Tann").Value), rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, 0, 0)
                   'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                   If IsDBNull(rs.Fields("UtskTekst").Value) Then
                       'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                       Dbesk.Text = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
                   Else
                       ' Only spaces are trimmed; an all-space UtskTekst falls back to Tekst.
                       Dim stmp As String = rs.Fields("UtskTekst").Value.ToString.Trim(New Char() {" "c})
                       If stmp.Equals("") Then
                           'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                           Dbesk.Text = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
                       Else
                           Dbesk.Text = rs.Fields("UtskTekst").Value
                       End If
                   End If

                   If DataKonv.IkkeNull(rs.Fields("MaterialText").Value).ToString <> "" Then
                       Dbesk.Text &= Environment.NewLine & rs.Fields("MaterialText").Value
                   End If

                   If bBehDato Then
                       Dbesk.Text &= Environment.NewLine & "(" & DataKonv.IkkeNull(rs.Fields("DisplayedName").Value) & ")"
                   End If
                   txtDBelop.Text = Format(DataKonv.IkkeNullTall(rs.Fields("Hon").Value), "#,##0.00")
                   ' High-cost columns are filled only for insurance system 200807; other lines
                   ' leave them blank. Example: Hon 1000 with high-cost amount 400 shows 400 and a
                   ' patient share of 600; with 0, the reimbursement cell is empty and the patient
                   ' share equals the amount.
                   If DataKonv.IkkeNullTall(rs.Fields("InsuranceSystem").Value) = 200807 Then
                       txtRefpris.Text = Format(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value), "#,##0.00")
                       HighCostAmount += Svensk.CalculateTotalHighCostAmount(_dsRecordsHighCost, CInt(DataKonv.IkkeNullTall(rs.Fields("ID").Value)))
                       If HighCostAmount <> 0 Then
                           txtFKArvode.Text = Format(HighCostAmount, "#,##0.00")
                       Else
                           txtFKArvode.Text = ""
                       End If
                       If Not IsDBNull(rs.Fields("Hon").Value) Then
                           If HighCostAmount <> 0 Then
                               txtPatavg.Text = Format(rs.Fields("Hon").Value - HighCostAmount, "#,##0.00")
                           Else
                               txtPatavg.Text = txtDBelop.Text
                           End If
                       Else
                           txtPatavg.Text = txtDBelop.Text
                       End If
                   Else
                       txtRefpris.Text = ""
                       txtFKArvode.Text = ""
                       txtPatavg.Text = ""
                   End If
                   Select Case InvoiceExportType
                       Case Main.eInvoiceExportType.Internal
                           DTakst.Text = DataKonv.IkkeNull(rs.Fields("InternalCode").Value)
                       Case Main.eInvoiceExportType.PriceCode
                           DTakst.Text = DataKonv.IkkeNull(rs.Fields("PriceCode").Value)
                       Case Else
                           DTakst.Text = DataKonv.IkkeNull(rs.Fields("TakstID").Value)
                   End Select
                   ' TotalSum grows by each printed line's Hon, with Null counted as zero, and
                   ' DTotal shows the running total.
                   TotalSum = TotalSum + DataKonv.IkkeNullTall(rs.Fields("Hon").Value)

                   DTotal.Text = Format(TotalSum, "#,##0.00")

                   ' A line dated after the invoice with Kode 2400 sets the written-off caption
                   ' and the dentist name, and hides the reimbursement and patient share totals.
                   If FaktDate < rs.Fields("Dato").Value Then
                       If rs.Fields("Kode").Value = 2400 Then
                           lKopia.Text = "Avskriven"
                           Line4.Visible = True
                           pTannlege.Visible = True
                           pTannlege.Text = WkrPrint.WkrName

                           lblFKArvode.Visible = False
                           lblPatAvg.Visible = False
                           Label14.Visible = False
                           Label17.Visible = False

                       End If
                   End If

                   ' Example: TotalSum 2000, FaktHon -800, AvtHon 0, ATB 300, STB and STE 0 give
                   ' 2000 - 800 - 0 - 300 = 900.
                   lblFKArvode.Text = Format(TotalSum + FaktHon - AvtHon - ATB - STB - STE, "#,##0.00")
                   lblPatAvg.Text = Format(FaktHon * -1 + AvtHon, "#,##0.00")
                   dblPatAvg = Format(FaktHon * -1 + AvtHon, "#,##0.00")
                   lblATB.Text = Format(ATB, "#,##0.00")
                   lblSTB.Text = Format(STB, "#,##0.00")
                   lblSTE.Text = Format(STE, "#,##0.00")
                   rs.MoveNext()
                   ' Printed lines move the layout and advance; the last one also requests
                   ' printing and sets RptEnd.
                   If rs.EOF = True Then
                       Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                       RptEnd = True
                   Else
                       Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                   End If


               End If


           Else
               ' Summary mode: insurance rows add to ATB or FKArvode, and every other row adds Hon
               ' to TotalSum and gets the same written-off check. One line then shows the total,
               ' dated with the invoice date.
               If Not rs.EOF Then
                   Do Until rs.EOF
                       If DataKonv.IkkeNull(rs.Fields("Kode").Value) = 32001 And DataKonv.IkkeNull(rs.Fields("InsuranceSystem").Value) = "200807" Then
                           If DataKonv.IkkeNull(rs.Fields("RefHon").Value) > 0 Then
                               ATB = ATB + rs.Fields("RefHon").Value
                           Else
                               FKArvode = FKArvode + rs.Fields("FkHon2").Value
                           End If
                       Else
                           TotalSum = TotalSum + rs.Fields("Hon").Value
                           If FaktDate < rs.Fields("Dato").Value Then
                               If rs.Fields("Kode").Value = 2400 Then
                                   lKopia.Text = "Avskriven"
                                   Line4.Visible = True
                                   pTannlege.Visible = True
                                   pTannlege.Text = WkrPrint.WkrName

                                   lblFKArvode.Visible = False
                                   lblPatAvg.Visible = False
                                   Label14.Visible = False
                                   Label17.Visible = False

                               End If
                           End If
                       End If
                       rs.MoveNext()
                   Loop
                   txtDBelop.Text = Format(TotalSum, "#,##0.00")
                   DDato.Text = Format(FaktDate, "Short Date")
                   Dbesk.Text = "Tandvrdskostnader"
                   DTotal.Text = Format(TotalSum, "#,##0.00")
                   txtRefpris.Text = Format(rs.Fields("FKHon").Value, "#,##0.00")

                   ' Instalments and ATB, STB and STE are left out of these labels, unlike the
                   ' Spes path. Example: TotalSum 2000 and FaktHon -800 give 1200, with a patient
                   ' share of 800.
                   lblFKArvode.Text = Format(TotalSum + FaktHon, "#,##0.00")
                   lblPatAvg.Text = Format(FaktHon * -1, "#,##0.00")
                   dblPatAvg = Format(FaktHon * -1, "#,##0.00")
                   lblATB.Text = Format(ATB, "#,##0.00")
                   lblSTB.Text = Format(STB, "#,##0.00")
                   lblSTE.Text = Format(STE, "#,##0.00")
                   RptEnd = True
               Else
                   ' Empty recordset: nothing is filled and only RptEnd is set.
                   RptEnd = True
               End If

           End If

       End Sub

	''' <summary>
	''' Builds the slip only after the report footer has set GroupEnd, and never for a main invoice.
	''' Bank with OCR gives BG41 and bank without OCR gives BG45; otherwise PG14 with OCR and PG16
	''' without. Errors are ignored, so a failing slip does not stop the page.
	''' </summary>
	Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As EventArgs) Handles PageFooter.Format

		On Error Resume Next

		If GroupEnd = True And bMainInvoice = False Then
			If bBank Then
				If WkrPrint.UseOCR Then
					createBG41()
				Else
					createBG45()
				End If
			ElseIf WkrPrint.UseOCR Then
				createPG14()
			Else
				createPG16()
			End If
		End If

	End Sub
	''' <summary>
	''' Plusgiro slip with OCR row. The encoded amount is TotalSum for patient numbers -32000 and
	''' -32001 and dblPatAvg for all others; the comparison converts Pasientnr.Text to a number.
	''' </summary>
	Public Sub createPG14()

		Dim rpt As New rptPlusgiro14

		rpt.artxtName.Text = strName
		rpt.artxtAddress1.Text = strAddress1
		rpt.artxtAddress2.Text = strAddress2
		rpt.artxtCity.Text = strCity
		rpt.artxtPostalcode.Text = strPostalcode
		rpt.artxtReceiver.Text = WkrPrint.GetPaymentReceiverName()
		rpt.artxtReceiver.Text = WkrPrint.GetPaymentReceiverName()
		rpt.artxtAccountnumber.Text = WkrPrint.PGkonto
		rpt.artxtPatientId.Text = Me.Pasientnr.Text
		rpt.artxtInvoicenumber.Text = Me.Fakturanr.Text
		rpt.artxtInvoicedate.Text = strInvoiceDate
		rpt.artxtInterestdate.Text = strInterestDate
		If Me.Pasientnr.Text = -32000 Or Me.Pasientnr.Text = -32001 Then
			rpt.artxtOcrRow.Text = Svensk.CreateSEOCRPostGiro(strOCRRef, WkrPrint.PGkonto, TotalSum)
		Else
			rpt.artxtOcrRow.Text = Svensk.CreateSEOCRPostGiro(strOCRRef, WkrPrint.PGkonto, dblPatAvg)
		End If
		Me.SubReportGiro.Report = rpt

	End Sub
	''' <summary>
	''' Plusgiro slip without OCR; the amount is split into kronor and öre from its formatted text.
	''' Example: 1234.5 formats as 1,234.50, giving 1,234 and 50. This relies on two decimals after
	''' a one-character separator.
	''' </summary>
	Public Sub createPG16()

		Dim rpt As New rptPlusgiro16
		Dim strtmp As String

		rpt.artxtName.Text = strName
		rpt.artxtAddress1.Text = strAddress1
		rpt.artxtAddress2.Text = strAddress2
		rpt.artxtCity.Text = strCity
		rpt.artxtPostalcode.Text = strPostalcode
		rpt.artxtReceiver.Text = WkrPrint.GetPaymentReceiverName()
		rpt.artxtReceiver.Text = WkrPrint.GetPaymentReceiverName()
		rpt.artxtAccountnumber.Text = WkrPrint.PGkonto
		rpt.artxtPatientId.Text = Me.Pasientnr.Text
		rpt.artxtInvoicenumber.Text = Me.Fakturanr.Text
		rpt.artxtInvoicedate.Text = strInvoiceDate
		rpt.artxtInterestdate.Text = strInterestDate
		If Me.Pasientnr.Text = -32000 Or Me.Pasientnr.Text = -32001 Then
			strtmp = Format(TotalSum, "#,##0.00")
		Else
			strtmp = Format(dblPatAvg, "#,##0.00")
		End If

		rpt.artxtKronor.Text = Microsoft.VisualBasic.Left(strtmp, Len(strtmp) - 3)
		rpt.artxtOre.Text = Microsoft.VisualBasic.Right(strtmp, 2)

		Me.SubReportGiro.Report = rpt

	End Sub
	''' <summary>
	''' Bankgiro slip with OCR. The OCR row is padded with four spaces and the reference is also
	''' printed on its own; the amount is chosen as in createPG14.
	''' </summary>
	Public Sub createBG41()

		Dim rpt As New rptBankgiro41

		rpt.artxtName.Text = strName
		rpt.artxtAddress1.Text = strAddress1
		rpt.artxtAddress2.Text = strAddress2
		rpt.artxtCity.Text = strCity
		rpt.artxtPostalcode.Text = strPostalcode
		rpt.artxtReceivername.Text = WkrPrint.GetPaymentReceiverName()
		rpt.artxtAccountText.Text = WkrPrint.KtoNr
		rpt.artxtInvoiceDate.Text = strInvoiceDate
		rpt.artxtInterestDate.Text = strInterestDate
		rpt.artxtCustomer.Text = Me.Pasientnr.Text
		rpt.artxtInvoicenr.Text = Me.Fakturanr.Text
		If Me.Pasientnr.Text = -32000 Or Me.Pasientnr.Text = -32001 Then
			rpt.artxtOCRrow.Text = Svensk.CreateSEOCRBG(strOCRRef, WkrPrint.KtoNr, TotalSum) & Space(4)
		Else
			rpt.artxtOCRrow.Text = Svensk.CreateSEOCRBG(strOCRRef, WkrPrint.KtoNr, dblPatAvg) & Space(4)
		End If
		rpt.artxtReference.Text = strOCRRef

		Me.SubReportGiro.Report = rpt

	End Sub
	''' <summary>
	''' Bankgiro slip without OCR; it prints the formatted amount directly, chosen the same way as
	''' createPG14.
	''' </summary>
	Public Sub createBG45()
		Dim rpt As New rptBankgiro45

		rpt.artxtName.Text = strName
		rpt.artxtAddress1.Text = strAddress1
		rpt.artxtAddress2.Text = strAddress2
		rpt.artxtCity.Text = strCity
		rpt.artxtPostalcode.Text = strPostalcode
		rpt.artxtReceiver.Text = WkrPrint.GetPaymentReceiverName()
		rpt.artxtAccountNumber.Text = WkrPrint.KtoNr
		rpt.artxtInvoiceDate.Text = strInvoiceDate
		rpt.artxtInterestDate.Text = strInterestDate
		rpt.artxtPatientId.Text = Me.Pasientnr.Text
		rpt.artxtInvoiceNumber.Text = Me.Fakturanr.Text
		If Me.Pasientnr.Text = -32000 Or Me.Pasientnr.Text = -32001 Then
			rpt.artxtAmount.Text = Format(TotalSum, "#,##0.00")
		Else
			rpt.artxtAmount.Text = Format(dblPatAvg, "#,##0.00")
		End If
		Me.SubReportGiro.Report = rpt
	End Sub
	''' <summary>
	''' Puts the current page number in the header on every page.
	''' </summary>
	Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As EventArgs) Handles PageHeader.Format

		Me.Sidenr.Text = Me.PageNumber

	End Sub

	''' <summary>
	''' Marks that the report footer has been formatted, which lets PageFooter_Format add the slip.
	''' </summary>
	Private Sub ReportFooter_Format(ByVal sender As Object, ByVal e As EventArgs) Handles ReportFooter.Format

		GroupEnd = True

	End Sub

End Class
