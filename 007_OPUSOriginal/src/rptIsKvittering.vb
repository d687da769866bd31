' Prints a treatment receipt as an ActiveReports report. The rows come from an ADO recordset of
' Journal rows that ReportStart opens, and Detail_Format reads them while it keeps TotalSum and
' TkSum up to date. When Spes is True, each row gets its own line. Otherwise all rows are folded
' into one summary line. A final detail pass can add a TkSum line and sets bRptEnd.
' GroupFooter1_Format then picks the signature caption and releases the recordset.
' PageHeader_Format shows CardReceipt only when the caller has set CardOK.
Option Strict Off
Option Explicit On

Public Class rptIsKvittering
    Inherits DataDynamics.ActiveReports.ActiveReport
    Dim i As Integer
    Dim rs As ADODB.Recordset
    Dim bRptEnd As Boolean
    Dim AdelSum As Double
    Dim HKArvode As Double
    Dim TotalSum As Double
    Dim TVRDelSum As Double
    Dim TkSum As Double
    Dim PasSum As Double
    Dim bDelbet As Boolean
    Dim bBetFakt As Boolean
    ''' <summary>
    ''' Hon of the current journal row, or 0 when it is null. In the summary view it is shown
    ''' negated as the patient amount unless bDelbet is set.
    ''' </summary>
    Dim Kvittoarvode As Double
    Dim dtmPrintingDate As DateTime
    ''' <summary>
    ''' Set by the caller before the report runs. True prints one detail line per journal row, False
    ''' prints a single summary line.
    ''' </summary>
    Public Spes As Boolean
    Public CardOK As Boolean
    Public CardReceipt As String
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Me.PageSettings.Margins.Left = 0.65
        Me.PageSettings.Margins.Top = 0.72
        Me.PageSettings.Margins.Bottom = 0.3
    End Sub
    Private Sub rptIsKvittering_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        bDelbet = False
        ' Reads the current journal row, taken from MainOpus.objJr, to get its fee and date. The
        ' client cursor is then detached from the connection before the fields are read.
        rs.Open("Select Hon,Dato From Journal Where  ID=" & CLng(MainOpus.objJr.rs("ID").Value), UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, _
                                                                ADODB.LockTypeEnum.adLockReadOnly)
        rs.ActiveConnection = Nothing
        If Not IsDBNull(rs.Fields("Hon").Value) Then
            Kvittoarvode = rs.Fields("Hon").Value
        Else
            Kvittoarvode = 0
        End If
        dtmPrintingDate = DataKonv.IkkeNullDato(rs.Fields("Dato").Value)
        If rs.State <> 0 Then rs.Close()

        ' Loads the rows with BetID equal to the invoice being printed for patient GLBPID, in date
        ' order. Detail_Format consumes this same recordset.
        rs.Open("Select Tann,Dato,TidsDebTid,FL1,FL2,FL3,FL4,FL5,UtskTekst,Tekst,Hon,FKHon,FKHon1,TakstID,Takst From Journal Where  BetID=" & modFaktura.prnFaktId & " AND PID = " & UpgradeSupport.GLBPID & " Order By Dato", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, _
            ADODB.LockTypeEnum.adLockReadOnly)
        ' With no matching rows, it falls back to the single current journal row. A null FaktID on
        ' that row sets bDelbet, otherwise bBetFakt; either flag makes amounts print negated.
        If rs.EOF Then
            rs.Close()
            rs.Open("Select FaktID,Tann,Dato,TidsDebTid,FL1,FL2,FL3,FL4,FL5,UtskTekst,Tekst,Hon,FKHon,FKHon1,TakstID,Takst From Journal Where  ID=" & CLng(MainOpus.objJr.rs("ID").Value), UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, _
                    ADODB.LockTypeEnum.adLockReadOnly)
            If IsDBNull(rs.Fields("FaktID").Value) Then
                bDelbet = True
            Else
                bBetFakt = True
            End If
        End If
        ' Totals are reset here because Detail_Format only ever adds to them.
        modFaktura.FaktSum = 0
        AdelSum = 0
        TotalSum = 0
        TkSum = 0
        PasSum = 0

        Me.lblPatAvg.Text = CStr(0)


        i = 0
        bRptEnd = False

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        On Error Resume Next

        If Not rs.EOF And Spes = True Then
            dTd.Text = DataKonv.IkkeNull(rs.Fields("Tann").Value)
            dDato.Text = Format(DataKonv.IkkeNullDato(rs.Fields("Dato").Value), "Short Date")
            dMin.Text = DataKonv.IkkeNull(rs.Fields("TidsDebTid").Value)
            ' The surface text comes from JOURNAL1.Flater, using the tooth number and the five FL
            ' flags.
            dYta.Text = JOURNAL1.Flater(CShort(DataKonv.IkkeNullTall(rs.Fields("Tann").Value)), CBool(rs.Fields("FL1").Value), CBool(rs.Fields("FL2").Value), CBool(rs.Fields("FL3").Value), CBool(rs.Fields("FL4").Value), CBool(rs.Fields("FL5").Value), 0, 0)
            ' UtskTekst is used when present, otherwise Tekst.
            If IsDBNull(rs.Fields("UtskTekst").Value) Then
                dTekst.Text = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
            Else
                dTekst.Text = rs.Fields("UtskTekst").Value
            End If

            ' Under bDelbet or bBetFakt, each Hon and FKHon is negated before it is shown and
            ' summed. For example, Hon 200 prints as -200.00 and lowers TotalSum by 200.
            If bDelbet = True Or bBetFakt = True Then
                dArvode.Text = Format(rs.Fields("Hon").Value * -1, "#,##0.00")
                TotalSum = TotalSum + (rs.Fields("Hon").Value * -1)
                If Not IsDBNull(rs.Fields("FKHon").Value) Then
                    TkSum = TkSum + (rs.Fields("FKHon").Value * -1)
                ElseIf Not IsDBNull(rs.Fields("FKHon1").Value) Then
                End If
            Else

                dArvode.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
                TotalSum = TotalSum + rs.Fields("Hon").Value
                If Not IsDBNull(rs.Fields("FKHon").Value) Then
                    TkSum = TkSum + rs.Fields("FKHon").Value
                ElseIf Not IsDBNull(rs.Fields("FKHon1").Value) Then

                End If
            End If

            dTaxa.Text = DataKonv.IkkeNull(rs.Fields("TakstID").Value)
            DT.Text = DataKonv.IkkeNull(rs.Fields("Takst").Value)
            lblPatAvg.Text = Format(TotalSum, "#,##0.00")

            rs.MoveNext()
            ' Layout action 3 is used while rows remain or a TkSum is still unprinted, so a later
            ' pass can reach the closing branch. Otherwise it is 7.
            If Not rs.EOF Or TkSum <> 0 Then
                Me.LayoutAction = 3
            Else
                Me.LayoutAction = 7
            End If
        ElseIf Not rs.EOF And Spes = False Then
            ' Sums all remaining rows in one pass for a single line. The sign is flipped
            ' afterwards rather than per row.
            While Not rs.EOF
                TotalSum = TotalSum + rs.Fields("Hon").Value
                If Not IsDBNull(rs.Fields("FKHon").Value) Then
                    TkSum = TkSum + rs.Fields("FKHon").Value

                ElseIf Not IsDBNull(rs.Fields("FKHon1").Value) Then
                End If

                rs.MoveNext()
            End While
            If bDelbet = True Or bBetFakt = True Then
                TotalSum = TotalSum * -1
                TkSum = TkSum * -1
            End If
            dDato.Text = Format(dtmPrintingDate, "Short Date")
            If UpgradeSupport.WkrPrint.KjOrt Then
                dTekst.Text = UpgradeSupport.LoadResString(9072)
            Else
                dTekst.Text = UpgradeSupport.LoadResString(9088)
            End If
            If bBetFakt = True Then
                dArvode.Text = Format(TotalSum, "#,##0.00")
            Else
                dArvode.Text = Format(TotalSum, "#,##0.00")
            End If
            ' Under bDelbet the patient amount is the summed total. Otherwise it is Kvittoarvode
            ' negated, so Hon 500 shows -500.00.
            If bDelbet Then
                lblPatAvg.Text = Format(TotalSum, "#,##0.00")
            ElseIf bBetFakt Then
                lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")
            Else
                lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")
            End If
            If TkSum <> 0 Then
                Me.LayoutAction = 3
            Else
                Me.LayoutAction = 7
            End If
        Else

            ' Closing pass after the rows run out. A nonzero TkSum adds one line with the other
            ' columns blanked, showing -TkSum, and the patient amount becomes TotalSum minus
            ' TkSum. For example, TotalSum 500 and TkSum 100 print -100.00 and 400.00.
            If TkSum <> 0 Then
                dTd.Text = ""
                dDato.Text = ""
                dMin.Text = ""
                dYta.Text = ""
                dTaxa.Text = ""
                DT.Text = ""
                If TkSum > 0 Then
                    dTekst.Text = UpgradeSupport.LoadResString(9090)
                Else
                    ' A negative TkSum gets resource 355 as a prefix to the 9090 text.
                    dTekst.Text = UpgradeSupport.LoadResString(355) & ": " & UpgradeSupport.LoadResString(9090)
                End If
                dArvode.Text = Format(TkSum * -1, "#,##0.00")
                lblPatAvg.Text = Format(TotalSum - TkSum, "#,##0.00")
                ' Clearing TkSum keeps a repeated pass from printing the line again.
                TkSum = 0
            End If
            Me.LayoutAction = 7
            bRptEnd = True
        End If
    End Sub

    Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
        If bRptEnd Then
            ' The caption depends on the sign of the final patient amount, which is read back from
            ' its formatted label text.
            If CLng(lblPatAvg.Text) > 0 Then
                pTannlege.Text = "Sig."
            Else
                pTannlege.Text = "Sig. sjúkl."
            End If
            Line3.Visible = True
            ' The recordset is released only after the final detail pass has set bRptEnd.
            If rs.State <> 0 Then rs.Close()


            rs = Nothing

        End If
    End Sub

    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        ' CardOK and CardReceipt are set by the caller. The card text is printed in every page
        ' header.
        If CardOK Then
            fldKortInfo.Visible = True
            fldKortInfo.Text = CardReceipt
        Else
            fldKortInfo.Visible = False
        End If
    End Sub
End Class
