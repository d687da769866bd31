' Lays out a column report from a list of row styles. Each style's DataField selects a header
' label named "lbl" plus the field and a detail textbox named "txt" plus the field; these are
' shown, given the style's width and placed left to right in list order. A column that would
' straddle a cut line at a multiple of 10.5 is moved to start at a multiple of 11. For each
' record, the detail band's Format handler restores the designer heights and BeforePrint then
' equalises them.
Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.Main

Namespace GalbemexLink
Public Class rpt_ApprecList

    Private rowStyles As List(Of RowStyle)
    Private headerLabels As List(Of Label)
    Private detailLabels As List(Of TextBox)
    Private lastShownLable As Label
    Private lastShownTextBox As TextBox
    ''' <summary>
    ''' Number of cut lines passed so far: the next cut is at numberOfCuts * 10.5, and a column
    ''' moved past it starts at numberOfCuts * 11.
    ''' </summary>
    Private numberOfCuts As Integer = 1
    ''' <summary>
    ''' Designer height of each detail textbox, captured once so Detail1_Format can undo the per-row
    ''' equalising.
    ''' </summary>
    Private detailHeights As New Dictionary(Of TextBox, Single)

    Public Sub New(ByVal source As DataSet, ByVal dataMember As String, ByVal rowStyles As List(Of RowStyle))
        MyBase.New()
        'This call is required by the ActiveReports designer.
        InitializeComponent()
        Me.DataSource = source
        Me.DataMember = dataMember

        Me.rowStyles = rowStyles

        ' ToggleGrid searches the lists filled here, so they must be filled first.
        FillListOfLabels()
        ToggleGrid()
    End Sub

    Public Sub SetHeaders(ByVal printedDate As String)
        Me.headerPrintedDate.Text = printedDate
    End Sub

    Private Sub FillListOfLabels()
        headerLabels = New List(Of Label)

        For Each section As ARControl In PageHeader1.Controls
            If TypeOf section Is Label Then
                headerLabels.Add(DirectCast(section, Label))
            End If
        Next

        detailLabels = New List(Of TextBox)

        For Each section As ARControl In Detail1.Controls
            If TypeOf section Is TextBox Then
                detailLabels.Add(DirectCast(section, TextBox))
                detailHeights(DirectCast(section, TextBox)) = section.Height
            End If
        Next
    End Sub

    Private Sub ToggleGrid()
        Dim cutOccured As Boolean = False

        Dim headerLabel As New Label
        Dim detailLabel As New TextBox

        For Each currentStyle In rowStyles
            ' FirstOrDefault gives Nothing when no label matches, so that style gets no header but
            ' can still get a detail column.
            headerLabel = (From l In headerLabels Where l.Name = "lbl" & currentStyle.DataField Select l).FirstOrDefault

            If Not IsNothing(headerLabel) Then
                headerLabel.Visible = True
                headerLabel.Width = currentStyle.Width

                'workaround to mimic aligning when hiding lables
                If IsNothing(lastShownLable) Then
                    headerLabel.Location = New PointF(0, 0.63)
                Else
                    ' Each shown label starts at the right edge of the previous shown one, so
                    ' styles without a matching label leave no gap.
                    headerLabel.Location = New PointF(lastShownLable.Location.X + lastShownLable.Width, 0.63)
                End If

                ' adds a pagebreak with same columns
                If IsLableCrossingCutting(headerLabel) Then
                    headerLabel.Location = New PointF(numberOfCuts * 11, 0.63)
                    cutOccured = True
                End If

                lastShownLable = headerLabel
            End If

            detailLabel = (From l In detailLabels Where l.Name = "txt" & currentStyle.DataField Select l).FirstOrDefault

            If Not IsNothing(detailLabel) Then
                detailLabel.Visible = True
                detailLabel.Width = currentStyle.Width
                detailLabel.Text = detailLabel.DataField.ToString
                txtMessageDate.Text = detailLabel.DataField.ToString

                'workaround to mimic aligning when hiding lables
                If IsNothing(lastShownTextBox) Then
                    detailLabel.Location = New PointF(0, 0)
                Else
                    detailLabel.Location = New PointF(lastShownTextBox.Location.X + lastShownTextBox.Width, 0)
                End If

                ' adds a pagebreak with same columns
                If IsTextboxCrossingCutting(detailLabel) Then
                    detailLabel.Location = New PointF(numberOfCuts * 11, 0)
                    cutOccured = True
                End If

                lastShownTextBox = detailLabel

                ' The count advances only here, after the header and detail of the same style were
                ' both checked against the same cut line.
                If cutOccured Then
                    numberOfCuts += 1
                    cutOccured = False
                End If

            End If
        Next

        ' Workaround to break lines when printing
        ' Additional space needed before cut
        If Not IsNothing(lastShownTextBox) Then
            ' The report width ends at the right edge of the last placed detail column.
            PrintWidth = lastShownTextBox.Location.X + lastShownTextBox.Width
        End If
    End Sub

    Private Function IsLableCrossingCutting(ByVal label As Label) As Boolean
        ' Both comparisons are inclusive, so a column whose edge lies exactly on the cut line also
        ' counts as crossing it.
        Return (label.Location.X <= numberOfCuts * 10.5 And label.Location.X + label.Width >= numberOfCuts * 10.5)
    End Function

    Private Function IsTextboxCrossingCutting(ByVal textBox As TextBox) As Boolean
        Return (textBox.Location.X <= numberOfCuts * 10.5 And textBox.Location.X + textBox.Width >= numberOfCuts * 10.5)
    End Function

    Private Sub Detail1_BeforePrint(ByVal sender As Object, ByVal e As EventArgs) Handles Detail1.BeforePrint
        ' We must equal the height of all detail label controls to get a nice print
        Dim tallestControl As Single = 0

        ' Step 1: find the height of the tallest control in the detail band
        For Each l As TextBox In detailLabels
            If l.Height > tallestControl Then
                tallestControl = l.Height
            End If
        Next
        ' Step 2: set the height of all controls equal to that of the tallest control
        For Each l As TextBox In detailLabels
            l.Height = tallestControl
        Next
    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail1.Format
        ' Restores the designer heights for each record, so the height that BeforePrint gave one
        ' tall row does not carry into the next.
        For Each l As TextBox In detailLabels
            l.Height = detailHeights(l)
        Next
    End Sub
End Class
End Namespace
