' Prints a one-page invoice summary with a payment slip in the footer. ReportStart opens the
' invoice's journal rows and resets the shared totals FaktSum and TkSum. The first Detail pass
' totals every row into one line. A second pass adds a deduction line when TkSum is nonzero. The
' footer fills the payment fields only once bRptEnd is set.
Option Strict Off
Option Explicit On

Imports ADODB
Public Class rptIsGreidslusedill
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Forward-only, read-only cursor over the journal rows of invoice prnFaktId, opened in
    ''' ReportStart and closed in ReportEnd.
    ''' </summary>
    Dim rs As ADODB.Recordset
    Dim i As Integer
    ''' <summary>
    ''' Set by the last Detail pass; PageFooter_Format fills the payment slip only while this is
    ''' True.
    ''' </summary>
    Dim bRptEnd As Boolean
    Public bMainInvoice As Boolean

    ''' <summary>
    ''' Closes the recordset if it is still open and clears bMainInvoice; On Error Resume Next lets
    ''' a second close pass without error.
    ''' </summary>
    Private Sub ActiveReport_QueryClose(Cancel As Integer, CloseMode As Integer)
        On Error Resume Next

        If rs.State <> 0 Then rs.Close()
        rs = Nothing
        bMainInvoice = False

    End Sub

    Private Sub rptIsFaktura_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        rs = Nothing
    End Sub

    Private Sub rptIsFaktura_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        rs = New ADODB.Recordset
        ' Rows with Kode 22000 are excluded, so they count toward neither FaktSum nor TkSum.
        rs.Open("Select Dato,Tann,FL1,FL2,FL3,FL4,FL5,TakstID,Takst,TidsDebTid,UtskTekst,Tekst,Hon, FKHon, FKHon1 From Journal Where Kode <> 22000 And FaktID=" & prnFaktId & " Order By Dato", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        FaktSum = 0
        TkSum = 0
        i = 0
        bRptEnd = False

    End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

        On Error Resume Next

        i = i + 1

        ' The first pass drains the whole recordset, so every later pass sees EOF and takes the
        ' Else branch.
        If rs.EOF = False Then
            Do While rs.EOF = False
                ' Hon sums through IkkeNullTall, while FKHon rows holding DBNull are skipped.
                FaktSum = FaktSum + IkkeNullTall(rs.Fields("Hon").Value)
                If IsDBNull(rs.Fields("FKHon").Value) = False Then
                    TkSum = TkSum + rs.Fields("FKHon").Value
                End If

                rs.MoveNext()
            Loop

            If WkrPrint.KjOrt = True Then
                Dbesk.Text = LoadResString(9072)
            Else
                Dbesk.Text = LoadResString(9088)
            End If
            If TkSum <> 0 Then
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
            Else
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            End If
            DBelop.Text = Format(FaktSum, "#,##0.00")

            DTotal.Text = Format(FaktSum, "#,##0.00")
            DPas.Text = Format(FaktSum, "#,##0.00")

            ' With a nonzero TkSum, bRptEnd stays False and PrintSection is not set, so a second
            ' Detail pass follows.
            If TkSum <> 0 Then
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
            Else
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                bRptEnd = True
            End If

        Else
            ' Blanks the per-row columns and shows TkSum negated. With FaktSum 1500 and TkSum 400,
            ' the line reads -400.00 and the total reads 1,100.00.
            If TkSum <> 0 Then
                DTann.Text = ""
                DDato.Text = ""
                DMin.Text = ""
                DFlate.Text = ""
                DTakst.Text = ""
                DT.Text = ""
                ' A negative TkSum gets resource 355 as a prefix to the label.
                If TkSum > 0 Then
                    Dbesk.Text = LoadResString(9090)
                Else
                    Dbesk.Text = LoadResString(355) & ": " & LoadResString(9090)
                End If
                DBelop.Text = Format(TkSum * -1, "#,##0.00")

                DTotal.Text = Format(FaktSum - TkSum, "#,##0.00")
            End If

            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            bRptEnd = True
        End If
    End Sub

    Private Sub PageFooter_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageFooter.Format

        On Error Resume Next

        If bRptEnd Then

            If GlbSuperBin Then
                g1.Text = pubO & " - " & FinnKlinikkNavn(pubCID)
            Else
                g1.Text = WkrPrint.CompName
            End If
            G2.Text = WkrPrint.Adr1
            G3.Text = WkrPrint.Adr2
            G4.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr

            Dim sKtoNr As String = WkrPrint.KtoNr
            sKtoNr = Replace(sKtoNr, "-", "")
            sKtoNr = Replace(sKtoNr, ".", "")
            sKtoNr = Replace(sKtoNr, " ", "")
            ' Strips dashes, dots and spaces, then formats the digits with the last four split off
            ' by a dash. If CLng fails, the line is skipped and gKonto keeps its earlier text.
            gKonto.Text = Format(CLng(sKtoNr), "######-####")
            mKonto.Text = gKonto.Text
            ' The slip amount is FaktSum minus TkSum, the same net figure as the deduction line's
            ' total.
            GBelop.Text = Format(FaktSum - TkSum, "#,##0.00")

            Belop.Text = Format(FaktSum - TkSum, "#,##0.00")
        End If
    End Sub

    Private Sub PageHeader_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader.Format

    End Sub


    Public Sub New()
        MyBase.New()

        ' Required for ActiveReports Designer support
        InitializeComponent()
        ' Sets the page margins after InitializeComponent; the right margin is zero.
        Me.PageSettings.Margins.Left = 0.5
        Me.PageSettings.Margins.Top = 0.3
        Me.PageSettings.Margins.Right = 0
        Me.PageSettings.Margins.Bottom = 0.5

    End Sub

End Class
