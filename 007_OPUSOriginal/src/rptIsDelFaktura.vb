' Prints a partial-payment invoice with a payment slip in the page footer. ReportStart opens a
' forward-only recordset of RestBel and NoX from Betaling for prnDelFaktID. Detail_Format then
' prints one row per pass, adding each amount to FaktSum. When prnFaktId is negative, it prints a
' single line of the negated AKontoBelop instead. Detail_Format sets bRptEnd after the last row,
' and PageFooter_Format uses that flag, with bHideInvoice and bMainInvoice, to decide whether
' SwitchForm shows the slip and fills its amounts.
Option Strict Off
Option Explicit On

Imports OPUS.MainUI
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Opus.act

''' <summary>
''' Summary for rptIsDelFaktura
''' </summary>
Public Class rptIsDelFaktura
    Dim i As Integer
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Set by Detail_Format once the last row has printed or no row is left; the footer shows the
    ''' slip only after this is true.
    ''' </summary>
    Dim bRptEnd As Boolean
    ''' <summary>
    ''' When either this or bMainInvoice is true, the footer hides the slip even at report end.
    ''' </summary>
    Public bHideInvoice As Boolean
    Public bMainInvoice As Boolean

    ''' <summary>
    ''' Closes the recordset and clears both public flags; On Error Resume Next ignores the failure
    ''' when rs is Nothing.
    ''' </summary>
    Private Sub ActiveReport_QueryClose(ByVal Cancel As Integer, ByVal CloseMode As Integer)
        On Error Resume Next

        If rs.State <> 0 Then rs.Close()

        rs = Nothing
        bHideInvoice = False
        bMainInvoice = False
    End Sub

    Private Sub rptDelFaktura_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        rs = Nothing
    End Sub

    Private Sub rptDelFaktura_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        rs = New ADODB.Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = AdoCon
        cmd.CommandText = "Select RestBel,NoX From Betaling Where ID=?"
        ' The parameter fills the single ? placeholder by position.
        cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , prnDelFaktID))
        ' Forward-only and read-only, because Detail_Format reads each row once with MoveNext.
        rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' Resets the running total so an earlier run does not carry over into this slip.
        FaktSum = 0

        bRptEnd = False

        If WkrPrint.KjOrt Then
            Label14.Text = LoadResString(9072)
        Else
            Label14.Text = LoadResString(9088)
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        On Error Resume Next

        ' Replaces the label text chosen in ReportStart with one that includes the patient's birth
        ' date in short date format.
        If objPasRS.JType And WkrPrint.KjOrt Then _
          Label14.Text = "Termininnbetaling for kjeveortopedisk behandling etter avtale, pasient, f.: " & Format(objPasRS.PasFDato, "Short Date")

        ' A negative prnFaktId prints one line with AKontoBelop negated, so an AKontoBelop of -500
        ' shows as 500.00; the recordset is not read.
        If prnFaktId < 0 Then
            ' Stops a second pass once the single line has printed.
            If bRptEnd = True Then Exit Sub

            DBelop.Text = Format(-1 * AKontoBelop, "#,##0.00")
            DTotal.Text = DBelop.Text

            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            bRptEnd = True

        Else

            If Not rs.EOF Then
                DBelop.Text = Format(rs.Fields("RestBel").Value, "#,##0.00")
                ' Null amounts show as blank and are left out of FaktSum.
                If Not IsDBNull(rs.Fields("RestBel").Value) Then FaktSum += rs.Fields("RestBel").Value

                ' A zero or null NoX leaves the term fields as they were.
                If IkkeNullTall(rs.Fields("NoX").Value) <> 0 Then
                    glblTermin.Visible = True
                    gTermin.Visible = True
                    gTermin.Text = IkkeNullTall(rs.Fields("NoX").Value)
                End If

                ' Moves on before the EOF test below, so the row just printed is recognised as the
                ' last one and the slip appears in that page's footer.
                rs.MoveNext()

                DTotal.Text = Format(FaktSum, "#,##0.00")

                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                If rs.EOF Then bRptEnd = True
            Else
                ' With no rows left (or none at all), only the end flag is set.
                bRptEnd = True
            End If
        End If
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        On Error Resume Next
        If bRptEnd And Not bHideInvoice And Not bMainInvoice Then
            SwitchForm(True)

            ' With a prnFaktId of zero, neither branch fills the slip amounts, but the slip is
            ' still made visible.
            If prnFaktId > 0 Then
                gFakturaDato.Text = Me.FakturaDato.Text
                gForfall.Text = Me.Forfallsdato.Text
                gFakturanr.Text = Fakturanr.Text
                GBelop1.Text = Format$(FaktSum, "#,##0.00")

                If WkrPrint.UseOCR Then
                    ' The kroner part drops the last three characters of the plain format: 1234.5
                    ' gives "1234.50", then "1234"; the line below takes "50" as øre.
                    GBelop.Text = Left(Format(FaktSum, "###0.00"), Len(Format(FaktSum, "###0.00")) - 3)
                    gOre.Text = Right(Format(FaktSum, "#,##0.00"), 2)
                    lblAmountModulus.Text = MakeNCheckOCR(CStr(FaktSum))
                Else
                    GBelop2.Text = Left(Format(FaktSum, "###0.00"), Len(Format(FaktSum, "###0.00")) - 3)
                    gOre2.Text = Right(Format(FaktSum, "#,##0.00"), 2)
                End If

            ElseIf prnFaktId < 0 Then
                ' There is no invoice number for this amount, so its field is hidden.
                gFakturanr.Visible = False
                gFakturaDato.Text = FakturaDato.Text
                ' The due date is today plus the configured number of days.
                gForfall.Text = Format(DateAdd("d", objWkr.DgForfall, Now), "Short Date")
                If WkrPrint.UseOCR Then
                    GBelop.Text = Left(Format(-1 * AKontoBelop, "###0.00"), Len(Format(-1 * AKontoBelop, "###0.00")) - 3)
                    gOre.Text = Right(Format(-1 * AKontoBelop, "#,##0.00"), 2)
                Else
                    GBelop2.Text = Left(Format(-1 * AKontoBelop, "###0.00"), Len(Format(-1 * AKontoBelop, "###0.00")) - 3)
                    gOre2.Text = Right(Format(-1 * AKontoBelop, "#,##0.00"), 2)
                End If
                GBelop1.Text = Format$(-1 * AKontoBelop, "#,##0.00")
            End If

            ' The title becomes a credit note when the slip amount is negative.
            If (prnFaktId > 0 And FaktSum < 0) Or (prnFaktId < 0 And -1 * AKontoBelop < 0) Then lblHeader.Text = ProjectResources.rpt_CreditInoivce_Text
        Else
            SwitchForm(False)
        End If
    End Sub

    ''' <summary>
    ''' Passing False hides every slip field. Passing True shows the common fields, plus either the
    ''' OCR set (GBelop, gOre, txtOCR, gKonto, check digit) or the plain set (GBelop2, gOre2,
    ''' gKonto2), never both.
    ''' </summary>
    Private Sub SwitchForm(ByVal bShowInvoice As Boolean)
        g1.Visible = bShowInvoice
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

        ' The term label and value appear only if Detail_Format put text in gTermin.
        glblTermin.Visible = bShowInvoice And Len(gTermin.Text) > 0
        gTermin.Visible = bShowInvoice And Len(gTermin.Text) > 0
        mKonto.Visible = bShowInvoice
        GBelop1.Visible = bShowInvoice
        GForfallsdato.Visible = bShowInvoice

        If Not bShowInvoice Then
            GBelop.Visible = bShowInvoice
            gOre.Visible = bShowInvoice
            txtOCR.Visible = bShowInvoice

            gKonto.Visible = bShowInvoice
            lblAmountModulus.Visible = bShowInvoice

            GBelop2.Visible = bShowInvoice
            gOre2.Visible = bShowInvoice
            gKonto2.Visible = bShowInvoice
            ' Exits here so the OCR branch below cannot show either set when the slip is hidden.
            Exit Sub
        End If

        If WkrPrint.UseOCR Then
            GBelop.Visible = bShowInvoice
            gOre.Visible = bShowInvoice
            txtOCR.Visible = bShowInvoice

            gKonto.Visible = bShowInvoice
            lblAmountModulus.Visible = bShowInvoice

            GBelop2.Visible = Not bShowInvoice
            gOre2.Visible = Not bShowInvoice
            gKonto2.Visible = Not bShowInvoice
        Else
            GBelop.Visible = Not bShowInvoice
            gOre.Visible = Not bShowInvoice
            txtOCR.Visible = Not bShowInvoice

            gKonto.Visible = Not bShowInvoice
            lblAmountModulus.Visible = Not bShowInvoice

            GBelop2.Visible = bShowInvoice
            gOre2.Visible = bShowInvoice
            gKonto2.Visible = bShowInvoice
        End If
    End Sub
End Class
