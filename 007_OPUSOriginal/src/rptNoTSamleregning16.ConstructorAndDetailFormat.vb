' Builds a year-and-period bookmark for each detail row, using the insurance-system code given to
' the constructor.
Imports OPUS.Original
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toc
Imports System.Drawing.Text

Namespace Global.OPUS.Original
Partial Public Class rptNoTSamleregning16
    Inherits DataDynamics.ActiveReports.ActiveReport



    ''' <summary>
    ''' Rows where BNum(ID) is zero get no bookmark.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If BNum(ID) = 0 = True Then Exit Sub

        ' Only the yearly codes 200901 to 201601 go on; others, such as 201701, get no bookmark.
        Select Case InsuranceSystem
            Case 200901
                GoTo Run
            Case 201001
                GoTo Run
            Case 201101
                GoTo Run
            Case 201201
                GoTo Run
            Case 201301
                GoTo Run
            Case 201401
                GoTo Run
            Case 201501
                GoTo Run
            Case 201601
                GoTo Run
            Case Else
                Exit Sub
        End Select


Run:

        Dim intYear As Integer
        ' The year is the code's first four digits: 201601 gives 2016.
        intYear = Integer.Parse(InsuranceSystem.ToString.Substring(0, 4))

        ' The backslash nests each period entry under its year's node.
        Detail.AddBookmark("Samleregning HELFO " & intYear & "\Periode " & lblPeriod.Text & Detail.Tag & " - ID " & ID)

    End Sub

    Public Sub New(ByVal _InsuranceSystem As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Detail_Format reads this for every row.
        InsuranceSystem = _InsuranceSystem

    End Sub

End Class
End Namespace
