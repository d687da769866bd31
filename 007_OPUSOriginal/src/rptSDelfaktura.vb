' Lays out an invoice with ActiveReports and ends it with a payment slip. ReportStart loads an
' optional Journal entry with Kode 2400 and the invoice's Betaling rows into one shared ADODB
' recordset. Detail_Format walks that recordset one row per call, adding the amounts into FaktSum.
' The page footer after the report footer then attaches a Bankgiro or Plusgiro slip subreport,
' filled from the public name, address, date and OCR fields and from FaktSum. Callers must set
' those public fields before the report runs, because the slip builders read them only at footer
' time.
Imports OPUS.UI.General
Imports Opus.EH.Module
Imports OPUS.Global
Imports Rallavik.BusinessLogic
Imports OPUS.Rome.Service

Public Class rptSDelfaktura
    Private i As Integer
    Private rs As ADODB.Recordset
    ''' <summary>
    ''' Set once the detail pass has nothing more to print, so later Detail_Format calls in the
    ''' advance-payment case do not print the line again.
    ''' </summary>
    Private RptEnd As Boolean
    ''' <summary>
    ''' Becomes True only when the report footer formats; PageFooter_Format waits for it so the slip
    ''' is added only after the report footer.
    ''' </summary>
    Private GroupEnd As Boolean
    ''' <summary>
    ''' Amount and text of the Journal Kode 2400 entry; a non-zero value makes the detail show Bel
    ''' instead of RestBel and adds one extra closing line.
    ''' </summary>
    Private dTap As Double
    Private strTap As String
    ''' <summary>
    ''' OCR reference handed to the Svensk OCR builders and printed on the Bankgiro OCR slip.
    ''' </summary>
    Public strOCRRef As String
    Public bHideInvoice As Boolean
    ''' <summary>
    ''' When True the page footer adds no payment slip at all.
    ''' </summary>
    Public bMainInvoice As Boolean
    Dim bNotTermin As Boolean
    ''' <summary>
    ''' Payer name and address, copied unchanged into whichever slip subreport the footer creates.
    ''' </summary>
    Public strName As String
    Public strAddress1 As String
    Public strAddress2 As String
    Public strCity As String
    Public strPostalcode As String
    Public strInvoiceDate As String
    Public strInterestDate As String
    Public strPeriod As String
    ''' <summary>
    ''' Holds the NoX value of the last row that passed the test in Detail_Format, shown on the slip
    ''' when bTerminVisible is set.
    ''' </summary>
    Public strTermin As String
    Public bBank As Boolean
    Public bInvoiceNumberVisible As Boolean
    Public bTerminVisible As Boolean

    ''' <summary>
    ''' bank chooses a Bankgiro slip (True) or a Plusgiro slip (False) in PageFooter_Format.
    ''' </summary>
    Public Sub New(ByVal bank As Boolean)
        MyBase.New()

        Me.InitializeComponent()

        bBank = bank

        bInvoiceNumberVisible = True
        bTerminVisible = False

        Me.PageSettings.Margins.Left = 0.0F
        Me.PageSettings.Margins.Top = 0.4F
        Me.PageSettings.Margins.Right = 0.15748031F
        Me.PageSettings.Margins.Bottom = 0.55F

    End Sub

    ''' <summary>
    ''' Releases the recordset and clears both slip flags; On Error Resume Next lets it finish even
    ''' when rs was never opened.
    ''' </summary>
    Private Sub ActiveReport_QueryClose(ByVal Cancel As Integer, ByVal CloseMode As Integer)
        On Error Resume Next
        If rs.State Then rs.Close()
        rs = Nothing
        bHideInvoice = False
        bMainInvoice = False
    End Sub

    Private Sub rptSDelfaktura_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        ' Checks for Nothing and for the open state, so a run that stopped before opening rs still
        ' ends without error.
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        rs = Nothing
    End Sub

    Private Sub rptSDelfaktura_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' For internal use the worker's own letterhead and logo are shown and the C1 to C8 fields
        ' are hidden.
        If OpusGlobal.Instance.App.Internal Then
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
        End If

        bNotTermin = False
        rs = New ADODB.Recordset

        ' rs is reused for the payment query below, so it is closed between the two queries.
        rs.Open("Select Tekst,hon From Journal Where Kode = 2400 And FaktID=" & prnDelFaktID, UpgradeSupport.AdoCon)
        If Not rs.EOF Then
            strTap = rs("Tekst").Value
            dTap = rs("Hon").Value
            lKopia.Text = "Avskriven"
            Line4.Visible = True
            pTannlege.Visible = True
            pTannlege.Text = UpgradeSupport.WkrPrint.WkrName
            Tekst.Visible = False
        End If

        If rs.State Then rs.Close()
        ' This recordset stays open for the whole run; Detail_Format reads Bel, RestBel, NoX and
        ' Type from it.
        rs.Open("Select Bel,Restbel,NoX,Type From Betaling Where ID=" & prnDelFaktID, UpgradeSupport.AdoCon)
        ' Reset so every run starts its sum and end flag from zero.
        FaktSum = 0
        RptEnd = False

    End Sub

    Private Sub SetBusinessInfoInternalSv()

        Dim wrk As Worker = UpgradeSupport.WkrPrint()
        Dim buf As String

        ' RTF letterhead whose placeholder address, phone, fax and e-mail texts are swapped for
        ' the worker's details by the Replace calls below.
        buf = "{\rtf1{\fonttbl{\f0\fswiss\fcharset0 Arial;}}" & _
        "{\colortbl\red0\green0\blue0;\red0\green0\blue255;}" & _
        "{\stylesheet{\ql\li0\ri0\nowidctlpar\sl240\slmult\faauto\fs20\f0 Normal;}}" & _
        "\pard\plain\s0\li0\ri0\ql\nowidctlpar\faauto\f0\fs20{\f0 Exempelgatan 1, 111 11 Exempelstad" & vbNewLine & "\par}" & _
        "\pard\plain\s0\li0\ri0\ql\nowidctlpar\faauto\f0\fs20{\f0 Tel:000-111111 Fax:000-222222\par}" & _
        "\pard\plain\s0\li0\ri0\ql\nowidctlpar\faauto\f0\fs20{\f0 info@clinic.example" & vbTab & "\par}" & _
        "\pard\plain\s0\li0\ri0\ql\nowidctlpar\faauto\f0\fs20{\cf1\f0 www.clinic.example" & vbNewLine & "\par}}"

        Dim strAddress As String = Trim(wrk.Adr1) + ", " + Trim(wrk.PostNo) + " " + Trim(wrk.PostAdr)
        Dim _email As String = Trim(wrk.Email).ToLower()

        ' The address is built as "Adr1, PostNo PostAdr" and proper-cased, so "STORGATAN 5"
        ' becomes "Storgatan 5".
        buf = buf.Replace("Exempelgatan 1, 111 11 Exempelstad", StrConv(strAddress, VbStrConv.ProperCase))
        buf = buf.Replace("info@clinic.example", _email)

        Dim tel As String = Trim(wrk.Tel1)

        ' Tel2 is used only when Tel1 is blank after trimming.
        If tel = String.Empty Then
            tel = Trim(wrk.Tel2)
        End If

        buf = buf.Replace("000-111111", tel)
        buf = buf.Replace("000-222222", Trim(wrk.Fax))
        rtxtInternal.RTF = buf
        ' With a worker logo the standard Logo is hidden and the image is zoomed to fit
        ' logoInternal.
        If Not wrk.LogoType Is Nothing Then
            Logo.Visible = False
            logoInternal.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
            logoInternal.Image = wrk.LogoType
        End If

    End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        On Error Resume Next
        ' A negative prnFaktId prints a single advance-payment line with the sign of AKontoBelop
        ' flipped; RptEnd keeps later calls from printing it again.
        If prnFaktId < 0 Then
            If Not RptEnd Then
                DBelop.Text = Format(-1 * AKontoBelop, "#,##0.00")
                Label14.Text = "Förskottsbetalning"
                DTotal.Text = DBelop.Text
                bNotTermin = True
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                RptEnd = True
            End If
            Exit Sub
        End If

        If Not rs.EOF Then
            ' With a Journal entry the detail shows Bel, otherwise RestBel.
            If dTap <> 0 Then
                DBelop.Text = Format(rs.Fields("Bel").Value, "#,##0.00")
            Else
                DBelop.Text = Format(rs.Fields("RestBel").Value, "#,##0.00")
            End If

            ' On an original, rows of Type 1 or 3 show and sum RestBel and other types use Bel;
            ' otherwise only RestBel is summed. Null amounts are skipped, so RestBel values 100,
            ' NULL and 50 give FaktSum 150.
            If _isOriginal Then
                Dim Fields As String = "Bel"
                Select Case (CInt(rs.Fields("Type").Value))
                    Case 1, 3
                        Fields = "RestBel"
                End Select
                DBelop.Text = Format(rs.Fields(Fields).Value, "#,##0.00")
                If Not IsDBNull(rs.Fields(Fields).Value) Then
                    FaktSum = FaktSum + rs.Fields(Fields).Value
                End If
            Else
                If Not IsDBNull(rs.Fields("RestBel").Value) Then
                    FaktSum = FaktSum + rs.Fields("RestBel").Value
                End If
            End If


            ' A non-null NoX turns on the installment label and stores its value; later rows
            ' overwrite earlier ones.
            If IkkeNullTall(rs.Fields("NoX").Value) > 0 Or Not IsDBNull(rs.Fields("NoX").Value) Then
                bTerminVisible = True
                strTermin = rs.Fields("NoX").Value
            End If
            ' Advancing before the EOF test tells this pass whether it handled the last row.
            rs.MoveNext()

            DTotal.Text = Format(FaktSum, "#,##0.00")
            ' Only the pass for the last row adds PrintSection, so the section is printed then,
            ' with DTotal holding the full sum; earlier passes only advance.
            If rs.EOF Then
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            Else
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
            End If
        ElseIf rs.EOF And dTap <> 0 Then
            DBelop.Text = Format(dTap, "#,##0.00")
            Label14.Text = strTap
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            dTap = 0
        Else
            ' Marks the detail pass as finished.
            RptEnd = True
        End If
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        On Error Resume Next
        ' bBank picks Bankgiro or Plusgiro, and UseOCR picks the OCR-line variant of each (41 or
        ' 14) over the plain one (45 or 16).
        If GroupEnd And Not bMainInvoice Then
            If bBank Then
                If UpgradeSupport.WkrPrint.UseOCR Then
                    createBG41()
                Else
                    createBG45()
                End If
            Else
                If UpgradeSupport.WkrPrint.UseOCR Then
                    createPG14()
                Else
                    createPG16()
                End If
            End If
        End If
        ' A negative total relabels the header as a credit invoice.
        If FaktSum < 0 Then
            lblHeader.Text = ProjectResources.rpt_CreditInoivce_Text
        End If
    End Sub

    Public Sub createPG14()
        ' Plusgiro slip whose OCR row is built from the OCR reference, the Plusgiro account and
        ' the amount.
        Dim Plusgiro As New rptPlusgiro14

        Plusgiro.arlblTermin.Visible = bTerminVisible
        Plusgiro.artxtTermin.Text = strTermin
        Plusgiro.artxtName.Text = strName
        Plusgiro.artxtAddress1.Text = strAddress1
        Plusgiro.artxtAddress2.Text = strAddress2
        Plusgiro.artxtCity.Text = strCity
        Plusgiro.artxtPostalcode.Text = strPostalcode
        Plusgiro.artxtReceiver.Text = UpgradeSupport.WkrPrint.GetPaymentReceiverName()
        Plusgiro.artxtReceiver.Text = UpgradeSupport.WkrPrint().GetPaymentReceiverName
        Plusgiro.artxtAccountnumber.Text = UpgradeSupport.WkrPrint.PGkonto
        Plusgiro.artxtPatientId.Text = Pasientnr.Text
        Plusgiro.artxtInvoicenumber.Text = Fakturanr.Text
        Plusgiro.artxtInvoicedate.Text = strInvoiceDate
        Plusgiro.artxtInterestdate.Text = strInterestDate

        ' A positive prnFaktId bills FaktSum; otherwise the advance amount, AKontoBelop with its
        ' sign flipped, is used and the invoice-number fields are hidden on both the slip and this
        ' report.
        If prnFaktId > 0 Then
            Plusgiro.artxtOcrRow.Text = Svensk.CreateSEOCRPostGiro(strOCRRef, UpgradeSupport.WkrPrint.PGkonto, FaktSum)
        Else
            Plusgiro.artxtOcrRow.Text = Svensk.CreateSEOCRPostGiro(strOCRRef, UpgradeSupport.WkrPrint.PGkonto, -1 * AKontoBelop)
            Plusgiro.artxtInvoicenumber.Visible = False
            Plusgiro.arlblInvoicenumber.Visible = False
            lblFakturanr.Visible = False
        End If

        SubReportGiro.Report = Plusgiro

    End Sub
    Public Sub createPG16()
        Dim Plusgiro As New rptPlusgiro16

        Plusgiro.arlblTermin.Visible = bTerminVisible
        Plusgiro.artxtTermin.Text = strTermin
        Plusgiro.artxtName.Text = strName
        Plusgiro.artxtAddress1.Text = strAddress1
        Plusgiro.artxtAddress2.Text = strAddress2
        Plusgiro.artxtCity.Text = strCity
        Plusgiro.artxtPostalcode.Text = strPostalcode
        Plusgiro.artxtReceiver.Text = UpgradeSupport.WkrPrint().GetPaymentReceiverName
        Plusgiro.artxtReceiver.Text = UpgradeSupport.WkrPrint().GetPaymentReceiverName
        Plusgiro.artxtAccountnumber.Text = UpgradeSupport.WkrPrint.PGkonto
        Plusgiro.artxtPatientId.Text = Pasientnr.Text
        Plusgiro.artxtInvoicenumber.Text = Fakturanr.Text
        Plusgiro.artxtInvoicedate.Text = strInvoiceDate
        Plusgiro.artxtInterestdate.Text = strInterestDate

        If prnFaktId > 0 Then
            ' Splits the formatted amount into kronor and öre: 1234.5 formats as "1,234.50" with
            ' the current culture's separators, dropping the last three characters gives "1,234"
            ' and the right two give "50".
            Plusgiro.artxtKronor.Text = Left(Format(FaktSum, "#,##0.00"), Len(Format(FaktSum, "#,##0.00")) - 3)
            Plusgiro.artxtOre.Text = Right(Format(FaktSum, "#,##0.00"), 2)
        Else
            Plusgiro.artxtKronor.Text = Left(Format(-1 * AKontoBelop, "#,##0.00"), Len(Format(-1 * AKontoBelop, "#,##0.00")) - 3)
            Plusgiro.artxtOre.Text = Right(Format(-1 * AKontoBelop, "#,##0.00"), 2)
            Plusgiro.artxtInvoicenumber.Visible = False
            Plusgiro.arlblInvoicenumber.Visible = False
            lblFakturanr.Visible = False
        End If

        SubReportGiro.Report = Plusgiro

    End Sub
    Public Sub createBG41()
        ' Bankgiro slip with an OCR row built from the reference, the KtoNr account and the
        ' amount.
        Dim Bankgiro As New rptBankgiro41

        Bankgiro.arlblTermin.Visible = bTerminVisible
        Bankgiro.artxtTermin.Text = strTermin

        Bankgiro.artxtName.Text = strName
        Bankgiro.artxtAddress1.Text = strAddress1
        Bankgiro.artxtAddress2.Text = strAddress2
        Bankgiro.artxtCity.Text = strCity
        Bankgiro.artxtPostalcode.Text = strPostalcode

        Bankgiro.artxtReceivername.Text = UpgradeSupport.WkrPrint().GetPaymentReceiverName()
        Bankgiro.artxtAccountText.Text = UpgradeSupport.WkrPrint().KtoNr
        Bankgiro.artxtInvoiceDate.Text = strInvoiceDate
        Bankgiro.artxtInterestDate.Text = strInterestDate
        Bankgiro.artxtCustomer.Text = Pasientnr.Text
        Bankgiro.artxtInvoicenr.Text = Fakturanr.Text
        If prnFaktId > 0 Then
            ' The OCR row is padded with four trailing spaces.
            Bankgiro.artxtOCRrow.Text = Svensk.CreateSEOCRBG(strOCRRef, UpgradeSupport.WkrPrint().KtoNr, FaktSum) & Space(4)
        Else
            Bankgiro.artxtOCRrow.Text = Svensk.CreateSEOCRBG(strOCRRef, UpgradeSupport.WkrPrint().KtoNr, -1 * AKontoBelop) & Space(4)
            Bankgiro.artxtInvoicenr.Visible = False
            Bankgiro.arlblInvoicenumber.Visible = False
            lblFakturanr.Visible = False
        End If
        ' The reference is also printed as plain text on this slip.
        Bankgiro.artxtReference.Text = strOCRRef
        SubReportGiro.Report = Bankgiro

    End Sub
    Public Sub createBG45()
        Dim Bankgiro As New rptBankgiro45

        Bankgiro.arlblTermin.Visible = bTerminVisible
        Bankgiro.artxtTermin.Text = strTermin

        Bankgiro.artxtName.Text = strName
        Bankgiro.artxtAddress1.Text = strAddress1
        Bankgiro.artxtAddress2.Text = strAddress2
        Bankgiro.artxtCity.Text = strCity
        Bankgiro.artxtPostalcode.Text = strPostalcode

        Bankgiro.artxtReceiver.Text = UpgradeSupport.WkrPrint().GetPaymentReceiverName()
        Bankgiro.artxtAccountNumber.Text = UpgradeSupport.WkrPrint().KtoNr
        Bankgiro.artxtInvoiceDate.Text = strInvoiceDate
        Bankgiro.artxtInterestDate.Text = strInterestDate
        Bankgiro.artxtPatientId.Text = Pasientnr.Text
        Bankgiro.artxtInvoiceNumber.Text = Fakturanr.Text
        If prnFaktId > 0 Then
            ' This slip shows the amount as formatted text instead of an OCR row.
            Bankgiro.artxtAmount.Text = Format(FaktSum, "#,##0.00")
        Else
            Bankgiro.artxtAmount.Text = Format(-1 * AKontoBelop, "#,##0.00")
            Bankgiro.artxtInvoiceNumber.Visible = False
            Bankgiro.arlblInvoiceNumber.Visible = False
            lblFakturanr.Visible = False
        End If
        SubReportGiro.Report = Bankgiro

    End Sub

    Private Sub ReportFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportFooter.Format
        ' Lets the page footer that follows know the end of the report has been reached, so it can
        ' add the payment slip.
        GroupEnd = True
    End Sub

End Class
