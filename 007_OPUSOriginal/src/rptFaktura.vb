' Prints an invoice from the Journal rows that belong to invoice prnFaktId. ReportStart opens a
' forward-only recordset and resets the running totals; Detail_Format then renders one row per
' call, adding each fee to FaktSum, each FKHon to TkSum, and every amount to the VAT summary. When
' the rows run out, Detail_Format may add one refund line, sets bRptEnd and fills the VAT table.
' PageFooter_Format reads bRptEnd so the payment slip only appears in the footer formatted after
' that point. ReportEnd and QueryClose close the recordset.
Imports ADODB
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class rptFaktura

#Region "Variables ( i )"
    ''' <summary>
    ''' Counts Detail_Format calls; ReportStart resets it to zero.
    ''' </summary>
    Private i As Integer
    Private rs As Recordset
    ''' <summary>
    ''' Set by Detail_Format once the final line is rendered. PageFooter_Format uses it to choose
    ''' between the full payment slip and a hidden one.
    ''' </summary>
    Private bRptEnd As Boolean
    ''' <summary>
    ''' Collects net amount and VAT per rate for every priced row, and is reduced by the refund sum
    ''' at the end; UpdateVatSummary prints its totals.
    ''' </summary>
    Private _vatSummary As New ReportVatSummaryNorway()
    ''' <summary>
    ''' These two flags are raised when a row with Kode 32001 or 32004 is seen. ShowVatInfoText
    ''' shows the VAT info label if either is set.
    ''' </summary>
    Private _code32001 As Boolean
    Private _code32004 As Boolean
    Public bMainInvoice As Boolean

#End Region

    Private Sub ActiveReport_QueryClose(ByVal Cancel As Integer, ByVal CloseMode As Integer)
        ' Errors are ignored so that closing an unopened or already released recordset does not
        ' stop the close.
        On Error Resume Next

        If rs.State <> ObjectStateEnum.adStateClosed Then
            rs.Close()
        End If
        rs = Nothing
        bMainInvoice = False
    End Sub

    Private Sub rptFaktura_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        rs = Nothing
    End Sub

    Private Sub rptFaktura_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
Dim sqlCmd As string

        rs = New ADODB.Recordset

        ' The first query reads the date of this invoice's Kode 22000 row. The second takes only
        ' rows with a lower ID that are dated no later than 23:59 of that day. For payment types 1
        ' and 3 it also adds Kode 2500 rows up to that date, whatever their ID.
        If _isOriginal Then
            Dim faktType As Integer = sqlGet("SELECT Type FROM Betaling WHERE ID = " & prnFaktId, True, Nothing)
            sqlCmd = "SELECT Dato FROM Journal WHERE FaktID=" & prnFaktId & " AND Kode = 22000"
            rs.Open(sqlCmd, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Dim d As Date = rs("Dato").Value
            sqlCmd = "SELECT Dato,Tann,FL1,FL2,FL3,FL4,FL5,TakstID,TakstIDText,Takst,TidsDebTid,UtskTekst,Tekst,Hon, FKHon, FKHon1, MaterialText, MvaSats, Kode FROM Journal "
            sqlCmd &= "WHERE (ID < (SELECT ID FROM Journal WHERE FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode NOT IN (22000, 7500, 7501) AND Dato <= '" & d.ToString("yyyy-MM-dd 23:59:00") & "' AND FaktID = " & prnFaktId & ") "
            If faktType = 1 Or faktType = 3 Then
                sqlCmd &= "OR (KODE = 2500 AND Dato <= '" & d.ToString("yyyy-MM-dd 23:59:00") & "' AND FaktID = " & prnFaktId & ")"
            End If
            sqlCmd &= " ORDER BY Dato"

            ' The date lookup's recordset is closed and replaced, so the line query opens on a
            ' fresh object.
            rs.Close()
            rs = New Recordset
            rs.Open(sqlCmd, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Else
            rs.Open("SELECT Dato,Tann,FL1,FL2,FL3,FL4,FL5,TakstID,TakstIDText,Takst,TidsDebTid,UtskTekst,Tekst,Hon, FKHon, FKHon1, MaterialText, MvaSats, Kode FROM Journal WHERE Kode NOT IN (22000, 7500, 7501) AND FaktID=" & prnFaktId & " ORDER BY Dato", AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        End If

        ' FaktSum and TkSum are shared totals. Detail_Format and PageFooter_Format both read them,
        ' so they must start at zero for every run.
        FaktSum = 0
        TkSum = 0
        i = 0
        bRptEnd = False
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        On Error Resume Next
Dim sMat As String
Dim kode As Integer
Dim amount As Double
Dim vat As Double
Dim vatRate As Double

        i = i + 1
        ' With rows left, this call prints one journal line. Once rs is at EOF, this call can only
        ' print the closing refund line.
        If rs.EOF = False Then
            DMin.Text = ""
            lblNettoPrice.Text = ""
            lblVatRate.Text = "*"
            DBelop.Text = ""
            DDato.Text = Format(rs("Dato").Value, "Short Date")
            If IkkeNullTall(rs("Tann").Value) > 0 Then
                DTann.Text = JOURNAL1.GetToothName(IkkeNullTall(rs("Tann").Value))
            Else
                DTann.Text = ""
            End If
            DFlate.Text = JOURNAL1.Flater(IkkeNullTall(rs("Tann").Value), rs("FL1").Value, rs("FL2").Value, rs("FL3").Value, rs("FL4").Value, rs("FL5").Value, 0, 0)
            '16.03.2005 - Takst vises, hvis verdien 0
            If IsDBNull(rs.Fields("TakstId").Value) Then
                DTakst.Text = ""
            ElseIf IkkeNullTall(rs.Fields("TakstId").Value) = 0 Then
                DTakst.Text = rs("TakstIDText").Value
            Else
                DTakst.Text = rs("TakstId").Value
            End If
            DT.Text = IkkeNull(rs.Fields("Takst").Value)
            If IkkeNullTall(rs("TidsDebTid").Value) > 0 Then
                DMin.Text = rs("TidsDebTid").Value
            Else
                DMin.Text = ""
            End If
            ' 03.03.2012 - (WI 901)
            If IsDBNull(rs.Fields("UtskTekst").Value) OrElse String.IsNullOrWhiteSpace(rs.Fields("UtskTekst").Value) Then
                Dbesk.Text = IkkeNull(rs("Tekst").Value)
            Else
                Dbesk.Text = rs.Fields("UtskTekst").Value
            End If
            sMat = IkkeNull(rs("MaterialText").Value).ToString.Trim()
            If sMat <> "" Then
                ' 03.03.2012 - (WI 901)
                If IsDBNull(rs.Fields("UtskTekst").Value) Then Dbesk.Text = Dbesk.Text & Environment.NewLine & sMat
            End If
            If Not IsDBNull(rs("Hon").Value) Then
                ' amount, vat and vatRate are procedure locals, so they start at zero on every
                ' call. A row whose MvaSats is NULL is treated as rate 0.
                GetAmountDetails(rs("Hon").Value, rs("MvaSats").Value, amount, vat, vatRate)
                If vatRate <> 0 Then
                    lblVatRate.Text = vatRate.ToString() & "%"
                End If
                lblNettoPrice.Text = Format(amount, "#,##0.00")
                ' The gross amount is net plus VAT, and it is what FaktSum accumulates. For
                ' example, a net of 100 with a VAT of 25 shows 100.00 as net, 125.00 in the amount
                ' column and adds 125 to the total.
                DBelop.Text = Format(amount + vat, "#,##0.00")
                FaktSum += amount + vat
            End If
            If Not IsDBNull(rs.Fields("FKHon").Value) Then
                TkSum += rs.Fields("FKHon").Value
            ElseIf Not IsDBNull(rs.Fields("FKHon1").Value) Then
            End If
            DTotal.Text = Format(FaktSum, "#,##0.00")
            DPas.Text = Format(FaktSum, "#,##0.00")
            kode = rs("Kode").Value
            If kode = 32001 Then
                _code32001 = True
            ElseIf kode = 32004 Then
                _code32004 = True
            End If
            rs.MoveNext()
            ' 21.05.2005 - Løsning på problemet mht. fjerning av ledende blanke rader på side 2+.
            If Not rs.EOF Or TkSum <> 0 Then
                LayoutAction = Global.DataDynamics.ActiveReports.LayoutAction.MoveLayout Or Global.DataDynamics.ActiveReports.LayoutAction.NextRecord
            Else
                LayoutAction = Global.DataDynamics.ActiveReports.LayoutAction.MoveLayout Or Global.DataDynamics.ActiveReports.LayoutAction.NextRecord Or Global.DataDynamics.ActiveReports.LayoutAction.PrintSection
                bRptEnd = True
                UpdateVatSummary()
                ShowVatInfoText()
            End If
        Else
            ' The refund line shows TkSum negated and lowers the grand total. For example, with
            ' FaktSum 1000 and TkSum 300 it shows -300.00 and a total of 700.00, and the VAT
            ' summary is reduced by 300.
            If Not TkSum = 0 Then
                DTann.Text = ""
                DDato.Text = ""
                DMin.Text = ""
                DFlate.Text = ""
                DTakst.Text = ""
                DT.Text = ""
                ' A negative TkSum puts resource string 355 in front of the refund text.
                If TkSum > 0 Then
                    Dbesk.Text = LoadResString(9090)
                Else
                    Dbesk.Text = LoadResString(355) & ": " & LoadResString(9090)
                End If
                lblNettoPrice.Text = Format(TkSum * -1, "#,##0.00")
                lblVatRate.Text = "*"
                DBelop.Text = Format(TkSum * -1, "#,##0.00")
                DTotal.Text = Format(FaktSum - TkSum, "#,##0.00")
                _vatSummary.SubstractRefund(TkSum)
            End If
            LayoutAction = Global.DataDynamics.ActiveReports.LayoutAction.MoveLayout Or Global.DataDynamics.ActiveReports.LayoutAction.NextRecord Or Global.DataDynamics.ActiveReports.LayoutAction.PrintSection
            bRptEnd = True
            UpdateVatSummary()
            ShowVatInfoText()
        End If
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        On Error Resume Next
        If bRptEnd Then
            SwitchForm(True)
            Label9.Visible = True
            Label10.Visible = True
            Label11.Visible = True
            Label12.Visible = True
            ' GlbSuperBin selects the sender name: pubO joined with the clinic name for pubCID, or
            ' else the printer settings' company name.
            If GlbSuperBin Then g1.Text = pubO & " - " & FinnKlinikkNavn(pubCID) Else g1.Text = WkrPrint.CompName
            G2.Text = WkrPrint.Adr1
            G3.Text = WkrPrint.Adr2
            G4.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
            mKonto.Text = WkrPrint.KtoNr
            ' Dashes, dots and spaces are stripped before formatting. For example, 1234.56.78901
            ' becomes 12345678901 and prints as 1234 56 78901. A value that is not numeric after
            ' stripping leaves gKonto unchanged.
            Dim sKonto As String = Replace(WkrPrint.KtoNr, "-", "")
            sKonto = Replace(sKonto, ".", "")
            sKonto = Replace(sKonto, " ", "")
            If IsNumeric(sKonto) Then gKonto.Text = VB6.Format(sKonto, "0000 00 00000")
            gFakturanr.Text = Fakturanr.Text
            GBelop1.Text = Format(FaktSum - TkSum, "#,##0.00")
            If WkrPrint.UseOCR Then
                ' The amount is split into whole kroner and øre. For example, 1234.5 formats as
                ' 1234.50, so this field gets 1234 and the øre field gets the last two characters,
                ' 50.
                GBelop.Text = Left(Format(FaktSum - TkSum, "###0.00"), Len(Format(FaktSum - TkSum, "###0.00")) - 3)
                gOre.Text = Right(Format(FaktSum - TkSum, "#,##0.00"), 2)
                lblAmountModulus.Text = MakeNCheckOCR(FaktSum - TkSum)
            Else
                GBelop2.Text = Left(Format(FaktSum - TkSum, "###0.00"), Len(Format(FaktSum - TkSum, "###0.00")) - 3)
                gOre2.Text = Right(Format(FaktSum - TkSum, "#,##0.00"), 2)
            End If
            ' 06.12.2010 Labeles are moved up if guardian and/or address2 is not visible
            If txtGuardian.Visible = False Or txtGuardian.Text = "" Then
                MoveLabelUp(GNavn)
                MoveLabelUp(GAdr1)
                MoveLabelUp(GAdr2)
                MoveLabelUp(GSted)
                MoveLabelUp(GPost)
            End If
            If GAdr2.Visible = False Or GAdr2.Text = "" Then
                MoveLabelUp(GAdr2)
                MoveLabelUp(GSted)
                MoveLabelUp(GPost)
            End If

            ' A negative balance after the refund relabels the document as a credit invoice.
            If FaktSum - TkSum < 0 Then
                lblHeader.Text = ProjectResources.rpt_CreditInoivce_Text
            End If
        Else
            SwitchForm(False)
        End If

    End Sub

    Private Sub MoveLabelUp(ByVal label As DataDynamics.ActiveReports.Label)
Dim point As System.Drawing.PointF

        ' Only Y changes, and subtracting moves the label toward the top of the section.
        point = New System.Drawing.PointF(label.Location.X, label.Location.Y - 0.2F)
        label.Location = point
    End Sub

    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        Sidenr.Text = PageNumber
    End Sub

    ''' <summary>
    ''' The recipient and sender fields follow bShowInvoice directly. The amount, øre and account
    ''' fields come in two sets. When shown, UseOCR picks the first set (with OCR line and modulus)
    ''' or the second set, and the other set stays hidden.
    ''' </summary>
    Private Sub SwitchForm(ByVal bShowInvoice As Boolean)
        g1.Visible = bShowInvoice
        G2.Visible = bShowInvoice
        G3.Visible = bShowInvoice
        G4.Visible = bShowInvoice
        GNavn.Visible = bShowInvoice
        GAdr1.Visible = bShowInvoice
        GAdr2.Visible = bShowInvoice
        GPost.Visible = bShowInvoice
        GSted.Visible = bShowInvoice
        Label12.Visible = bShowInvoice
        gPasientnr.Visible = bShowInvoice
        Label11.Visible = bShowInvoice
        gForfall.Visible = bShowInvoice
        Label10.Visible = bShowInvoice
        gFakturanr.Visible = bShowInvoice
        Label9.Visible = bShowInvoice
        gFakturaDato.Visible = bShowInvoice
        GForfallsdato.Visible = bShowInvoice
        If bShowInvoice = False Then
            GBelop.Visible = bShowInvoice
            gOre.Visible = bShowInvoice
            txtOCR.Visible = bShowInvoice
            gKonto.Visible = bShowInvoice
            lblAmountModulus.Visible = bShowInvoice
            GBelop2.Visible = bShowInvoice
            gOre2.Visible = bShowInvoice
            gKonto2.Visible = bShowInvoice
        Else
            If WkrPrint.UseOCR Then
                GBelop.Visible = True
                gOre.Visible = True
                txtOCR.Visible = True
                gKonto.Visible = True
                lblAmountModulus.Visible = True
                GBelop2.Visible = False
                gOre2.Visible = False
                gKonto2.Visible = False
            Else
                GBelop.Visible = False
                gOre.Visible = False
                txtOCR.Visible = False
                gKonto.Visible = False
                lblAmountModulus.Visible = False
                GBelop2.Visible = True
                gOre2.Visible = True
                gKonto2.Visible = True
            End If
        End If

    End Sub

    Private Sub UpdateVatSummary()
        ' The 0% row always shows zero VAT; only its net and gross come from the summary.
        lblVat0.Text = FormatAmout(0)
        lblAmount0.Text = FormatAmout(_vatSummary.Amount0)
        lblTotal0.Text = FormatAmout(_vatSummary.TotalAmount0)
        lblVat15.Text = FormatAmout(_vatSummary.Vat15)
        lblAmount15.Text = FormatAmout(_vatSummary.Amount15)
        lblTotal15.Text = FormatAmout(_vatSummary.TotalAmount15)
        lblVat25.Text = FormatAmout(_vatSummary.Vat25)
        lblAmount25.Text = FormatAmout(_vatSummary.Amount25)
        lblTotal25.Text = FormatAmout(_vatSummary.TotalAmount25)
        lblSVat.Text = FormatAmout(_vatSummary.TotalVat)
        lblSAmount.Text = FormatAmout(_vatSummary.TotalAmount)
        lblSTotal.Text = FormatAmout(_vatSummary.Total)
    End Sub

    Private Function FormatAmout(ByVal amount As Double)
        Return Format(amount, "#,##0.00")
    End Function

    ''' <summary>
    ''' vat is never computed here. It is passed with the parsed amount and rate to the summary's
    ''' AddAmount, so any VAT figure the caller prints comes from that call. An unparsable value
    ''' leaves amount or vatRate at 0.
    ''' </summary>
    Private Sub GetAmountDetails(ByVal dbAmount As Object, ByVal dbVatRate As Object, ByRef amount As Double, ByRef vat As Double, ByRef vatRate As Double)
        If Not IsDBNull(dbAmount) Then
            Double.TryParse(dbAmount, amount)
        End If

        If Not IsDBNull(dbVatRate) Then
            Double.TryParse(dbVatRate, vatRate)
        End If

        _vatSummary.AddAmount(amount, vatRate, vat)
    End Sub

    Private Sub ShowVatInfoText()
        lblVatInfoText.Visible = _code32001 OrElse _code32004
    End Sub
End Class
