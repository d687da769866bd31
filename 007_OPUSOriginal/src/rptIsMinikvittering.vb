''' <summary>
''' A short receipt report: ReportStart reads the fee of the current journal row and opens the
''' journal rows billed under prnFaktId for the current patient, falling back to just the current
''' row when none match. Detail_Format runs once per pass and keeps running totals in class fields:
''' in itemised mode (SetSpes True) each pass prints one row, otherwise one pass sums every row into
''' a single line. A later pass prints the FKHon total, if any, and sets RptEnd. GroupFooter1 then
''' releases the recordset, so SetSpes, CardOkey and CardText must be set before the report runs.
''' </summary>
Public Class rptIsMinikvittering
    Dim i As Integer
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Set only by the closing pass of Detail_Format; GroupFooter1 frees the recordset only once
    ''' this is True.
    ''' </summary>
    Dim RptEnd As Boolean
    Dim AdelSum As Double
    Dim HKArvode As Double
    Dim TotalSum As Double
    Dim TVRDelSum As Double
    Dim TkSum As Double
    Dim PasSum As Double
    ''' <summary>
    ''' bDelbet is set when no row matched the invoice and the current row has a null FaktID,
    ''' bBetFakt when it has one; either flag makes the amounts print with their sign flipped.
    ''' </summary>
    Dim bDelbet As Boolean
    Dim bBetFakt As Boolean
    ''' <summary>
    ''' Hon of the current journal row, shown negated as the patient amount in summary mode unless
    ''' bDelbet is set.
    ''' </summary>
    Dim Kvittoarvode As Double
    Dim dtmPrintingDate As Date
    Dim strPath As String

    Public CardOkey As Boolean
    Public CardText As String
    Dim Spes As Boolean

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.PageSettings.Margins.Left = 0.14
        Me.PageSettings.Margins.Right = 0.14
        'Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub rptIsMinikvittering_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        'Tannbehandling
        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClientBatch
        bDelbet = False
        ' Reads the current journal row by ID; only Hon and Dato are used before the recordset is
        ' reused for the item query.
        rs.Open("Select Hon,Dato From Journal Where  ID=" & CLng(MainOpus.objJr.rs.Fields("ID").Value), UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        rs.ActiveConnection = Nothing
        Kvittoarvode = DataKonv.IkkeNullTall(rs.Fields("Hon").Value)
        dtmPrintingDate = rs.Fields("Dato").Value
        If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        ' Forward-only, so Detail_Format must read each row exactly once, in date order.
        rs.Open("Select Tann,Dato,Kode,TidsDebTid,FL1,FL2,FL3,FL4,FL5,UtskTekst,Tekst,Hon,FKHon,FKHon1,TakstID,Takst From Journal Where  BetID=" & prnFaktId & " AND PID = " & UpgradeSupport.GLBPID & " Order By Dato", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' No rows for the invoice: use the current row alone, and let its FaktID choose the sign
        ' mode.
        If rs.EOF Then
            rs.Close()
            rs.Open("Select FaktID,Tann,Dato,Kode,TidsDebTid,FL1,FL2,FL3,FL4,FL5,UtskTekst,Tekst,Hon,FKHon,FKHon1,TakstID,Takst From Journal Where  ID=" & CLng(MainOpus.objJr.rs.Fields("ID").Value), UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If IsDBNull(rs.Fields("FaktID").Value) Then
                bDelbet = True
            Else
                bBetFakt = True
            End If
        End If
        Logo.Image = UpgradeSupport.WkrPrint.LogoType
        ' Totals live in fields shared by every Detail pass, so they are reset here before the
        ' first pass.
        FaktSum = 0
        AdelSum = 0
        TotalSum = 0
        TkSum = 0
        PasSum = 0
        lblPatAvg.Text = 0
        i = 0
        RptEnd = False
        Line3.Visible = False
    End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

        'Tannbehandling
        On Error Resume Next
        ' Branch order: itemised row while rows remain, summary while rows remain, otherwise the
        ' closing pass; because of On Error Resume Next a failing field read skips its statement
        ' instead of stopping the report.
        If Not rs.EOF And Spes Then
            If bDelbet Then
                lblTannbehandling.Text = LoadResString(9089)
            Else
                lblTannbehandling.Text = IkkeNull(GetName(rs.Fields("Kode").Value))
            End If
            If bDelbet Or bBetFakt Then
                ' In either sign mode a Hon of 500 prints as -500.00 and lowers TotalSum by 500.
                dArvode.Text = Format((rs.Fields("Hon").Value * -1), "#,##0.00")
                TotalSum = TotalSum + (rs.Fields("Hon").Value * -1)
                If Not IsDBNull(rs.Fields("FKHon").Value) Then
                    TkSum = TkSum + (rs.Fields("FKHon").Value * -1)
                ElseIf Not IsDBNull(rs.Fields("FKHon1").Value) Then

                End If
            Else
                dArvode.Text = Format((rs.Fields("Hon").Value), "#,##0.00")
                TotalSum = TotalSum + (rs.Fields("Hon").Value)
                If Not IsDBNull(rs.Fields("FKHon").Value) Then
                    TkSum = TkSum + (rs.Fields("FKHon").Value)
                ElseIf Not IsDBNull(rs.Fields("FKHon1").Value) Then

                End If
            End If
            lblPatAvg.Text = Format(TotalSum, "#,##0.00")
            rs.MoveNext()
            ' PrintSection is left out while rows remain or an FKHon total is still pending, so
            ' the closing branch runs on a later pass.
            If Not rs.EOF Or TkSum <> 0 Then
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
            Else
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            End If
        ElseIf Not rs.EOF And Not Spes Then
            Do While Not rs.EOF

                TotalSum = TotalSum + (rs.Fields("Hon").Value)
                If Not IsDBNull(rs.Fields("FKHon").Value) Then

                    TkSum = TkSum + (rs.Fields("FKHon").Value)
                ElseIf Not IsDBNull(rs.Fields("FKHon1").Value) Then

                End If
                rs.MoveNext()
            Loop
            ' Summed first, sign flipped once: rows with Hon 300 and 200 and FKHon 100 give
            ' TotalSum 500 and TkSum 100, then -500 and -100.
            If bDelbet Or bBetFakt Then
                TotalSum = TotalSum * -1
                TkSum = TkSum * -1
            End If
            If WkrPrint.KjOrt Then
                lblTannbehandling.Text = LoadResString(9072)
            Else
                lblTannbehandling.Text = LoadResString(9088)
            End If

            If bBetFakt Then
                dArvode.Text = Format(TotalSum, "#,##0.00")
            Else
                dArvode.Text = Format(TotalSum, "#,##0.00")
            End If

            ' The patient amount is the summed total only for bDelbet; otherwise it is the current
            ' row's Hon negated.
            If bDelbet Then
                lblPatAvg.Text = Format(TotalSum, "#,##0.00")
            ElseIf bBetFakt Then
                lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")
            Else

                lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")
            End If

            ' A nonzero TkSum leaves PrintSection out, so the closing pass that prints it comes
            ' next.
            If TkSum <> 0 Then
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
            Else
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            End If



        Else
            ' Prints the FKHon line once, then zeroes TkSum; with TotalSum 500 and TkSum 100 it
            ' shows -100.00 and a patient amount of 400.00, and a negative TkSum adds the prefix
            ' from resource 355.
            If TkSum <> 0 Then


                If TkSum > 0 Then
                    lblTannbehandling.Text = LoadResString(9090)
                Else
                    lblTannbehandling.Text = LoadResString(355) & ": " & LoadResString(9090)
                End If
                dArvode.Text = Format(TkSum * -1, "#,##0.00")
                lblPatAvg.Text = Format(TotalSum - TkSum, "#,##0.00")
                TkSum = 0
            End If
            ' Every path through this branch ends the report and lets GroupFooter1 release the
            ' recordset.
            RptEnd = True
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
        End If
    End Sub

    ''' <summary>
    ''' Chooses itemised (True) or summary (False) output; Detail_Format reads it on every pass, so
    ''' it must be set before the report runs.
    ''' </summary>
    Public Sub SetSpes(ByVal specified As Boolean)
        Spes = specified
    End Sub
    ''' <summary>
    ''' Maps a Kode to its resource text and returns an empty string for unknown codes; 29240 lies
    ''' in the 29200 to 29399 range, but the earlier 25500, 29240 case catches it, so it gets 9065,
    ''' not 9072.
    ''' </summary>
    Public Function GetName(ByVal oKode As Integer) As String
        Select Case oKode
            Case 2000
                GetName = LoadResString(9089)
            Case 2500
                GetName = LoadResString(2862)
            Case 24000
                GetName = LoadResString(9061)
            Case 24200
                GetName = LoadResString(9062)
            Case 24300
                GetName = LoadResString(9063)
            Case 25000
                GetName = LoadResString(9064)
            Case 25500, 29240
                GetName = LoadResString(9065)
            Case 29400
                GetName = LoadResString(9066)
            Case 24400
                GetName = LoadResString(9067)
            Case 28000
                GetName = LoadResString(9068)
            Case 28100
                GetName = LoadResString(9069)
            Case 28200
                GetName = LoadResString(9070)
            Case 27000
                GetName = LoadResString(9071)
            Case 29200 To 29399
                GetName = LoadResString(9072)
            Case 25200
                GetName = LoadResString(9073)
            Case 24100
                GetName = LoadResString(9074)
            Case 29600
                GetName = LoadResString(9075)
            Case 29700
                GetName = LoadResString(9076)
            Case 29800
                GetName = LoadResString(9077)
            Case 25100
                GetName = LoadResString(9078)
            Case 29850
                GetName = LoadResString(9079)
            Case 26000
                GetName = LoadResString(9080)
            Case 26100
                GetName = LoadResString(9081)
            Case 26300
                GetName = LoadResString(9082)
            Case 26400
                GetName = LoadResString(9083)
            Case 26500
                GetName = LoadResString(9084)
            Case 24500
                GetName = LoadResString(9085)
            Case 26200
                GetName = LoadResString(9086)
            Case 27500
                GetName = LoadResString(9087)
            Case Else
                GetName = ""
        End Select
    End Function

    Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
        'Tannbehandling
        If RptEnd = True Then
            ' Closes only if still open, then drops the reference so no later pass uses it.
            If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
            rs = Nothing
        End If
    End Sub

    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        ' When CardOkey is False the field keeps its designer visibility and text.
        If CardOkey Then
            fldKortInfo.Visible = True
            fldKortInfo.Text = CardText
        End If
    End Sub
End Class
