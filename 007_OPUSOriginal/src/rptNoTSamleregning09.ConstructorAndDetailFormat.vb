' Sets up the report with an insurance-system code and, as each detail section is formatted, adds
' a bookmark grouped under a HELFO year, period label and ID.
#Region "Imports"
Imports OPUS.UI.General
#End Region

Partial Public Class rptNoTSamleregning09
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Declarations"

#End Region

#Region "Form Events"

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If (BNum(ID) <> 0) Then
            ' Only codes 200901, 201001, 201101 and 201201 add a bookmark; any other code adds
            ' none, e.g. 201101 gives "Samleregning HELFO 2011\Periode " plus the period label,
            ' Detail.Tag and ID.
            Select Case InsuranceSystem
                Case 200901
                    Me.Detail.AddBookmark("Samleregning HELFO 2009\Periode " & Me.lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201001
                    Me.Detail.AddBookmark("Samleregning HELFO 2010\Periode " & Me.lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201101
                    Me.Detail.AddBookmark("Samleregning HELFO 2011\Periode " & Me.lblPeriod.Text & Detail.Tag & " - ID " & ID)
                Case 201201
                    Me.Detail.AddBookmark("Samleregning HELFO 2012\Periode " & Me.lblPeriod.Text & Detail.Tag & " - ID " & ID)
            End Select
        End If
    End Sub

#End Region

#Region "Constructors"

    Public Sub New(ByVal _InsuranceSystem As Integer)
        MyBase.New()
        InitializeComponent()
        ' Detail_Format reads this code to choose the bookmark year.
        InsuranceSystem = _InsuranceSystem
    End Sub

#End Region

End Class
