' Builds a report whose columns are picked and sized at run time from a list of row styles,
' placing header labels and detail textboxes side by side in list order. The constructor binds the
' data, collects the controls, then runs the layout once. A column that would straddle a page cut
' is pushed to the start of the next cut. While printing, Format restores each textbox's designer
' height and BeforePrint then evens the heights out.
Imports System.Collections.Generic
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Namespace GardaRio
Partial Public Class rpt_Apprec
    Inherits ActiveReport

    Private rowStyles As List(Of Main.RowStyle)
    Private headerLabels As List(Of Label)
    Private detailLabels As List(Of TextBox)
    Private lastShownLable As Label
    Private lastShownTextBox As TextBox
    ''' <summary>
    ''' Counts cuts starting at 1. Cut n lies at n * 10.5, and a column pushed past it starts at n *
    ''' 11.0.
    ''' </summary>
    Private numberOfCuts As Integer = 1
    ''' <summary>
    ''' Holds each textbox's designer height, captured once before any row is printed, so Format can
    ''' restore it.
    ''' </summary>
    Private detailHeights As Dictionary(Of TextBox, Single)


    ''' <summary>
    ''' FillListOfLabels must run before ToggleGrid, because the layout looks controls up in the
    ''' lists it fills.
    ''' </summary>
    Public Sub New(ByVal source As DataSet, ByVal dataMember As String, ByVal rowStyles As List(Of Main.RowStyle))
        Me.InitializeComponent()
        Me.DataSource = source
        Me.DataMember = dataMember

        Me.rowStyles = rowStyles

        FillListOfLabels()
        ToggleGrid()
    End Sub

    Public Sub SetHeaders(ByVal printedDate As String)
        Me.headerPrintedDate.Text = printedDate
    End Sub

    Private Sub FillListOfLabels()
        headerLabels = New List(Of Label)
        For Each con As Object In PageHeader1.Controls
            If TypeOf con Is Label Then
                headerLabels.Add(CType(con, Label))
            End If
        Next

        detailLabels = New List(Of TextBox)
        detailHeights = New Dictionary(Of TextBox, Single)
        For Each con As Object In Detail1.Controls
            If TypeOf con Is TextBox Then
                detailLabels.Add(CType(con, TextBox))
                detailHeights(CType(con, TextBox)) = CType(con, TextBox).Height
            End If
        Next
    End Sub

    Private Sub ToggleGrid()
        Dim addedNewCutting = False
        Dim headerLbl As New Label
        Dim detailTxt As New TextBox

        ' The order of rowStyles sets the left-to-right column order. A style with no control
        ' named "lbl" or "txt" plus its DataField leaves that row of the grid untouched.
        For Each rowstyle In rowStyles
            headerLbl = (From l As Label In headerLabels
                Where l.Name = "lbl" & rowstyle.DataField
                Select l).FirstOrDefault

            If Not IsNothing(headerLbl) Then
                headerLbl.Visible = True
                headerLbl.Width = rowstyle.Width

                If IsNothing(lastShownLable) Then
                    headerLbl.Location = New System.Drawing.PointF(0, 0.63)
                Else
                    headerLbl.Location = New System.Drawing.PointF(lastShownLable.Location.X + lastShownLable.Width, 0.63)
                End If

                ' Check if we are crossing a cutting
                If IsLableCrossingCutting(headerLbl) Then
                    ' For example, with numberOfCuts = 1, a label at X = 9.8 with width 1.0 spans
                    ' 10.5, so it moves to X = 11.0 and the next label follows on from there.
                    headerLbl.Location = New System.Drawing.PointF(numberOfCuts * 11.0, 0.63)
                    addedNewCutting = True
                End If

                lastShownLable = headerLbl
            End If

            ' Show textboxes
            detailTxt = (From t As TextBox In detailLabels
                Where t.Name = "txt" & rowstyle.DataField
                Select t).FirstOrDefault

            If Not IsNothing(detailTxt) Then
                detailTxt.Visible = True
                detailTxt.Width = rowstyle.Width
                detailTxt.Text = detailTxt.DataField.ToString()
                ' After the loop, txtFeil shows the DataField of the last textbox placed.
                txtFeil.Text = detailTxt.DataField.ToString

                If IsNothing(lastShownTextBox) Then
                    detailTxt.Location = New System.Drawing.PointF(0, 0)
                Else
                    detailTxt.Location = New System.Drawing.PointF(lastShownTextBox.Location.X + lastShownTextBox.Width, 0)
                End If

                ' Check if we are crossing a cutting
                If IsTextboxCrossingCutting(detailTxt) Then
                    detailTxt.Location = New System.Drawing.PointF(numberOfCuts * 11.0, 0)
                    addedNewCutting = True
                End If

                lastShownTextBox = detailTxt

                'Label width is larger than A4. Inc numberOfCuts...
                If addedNewCutting Then
                    ' The counter advances only here, inside the textbox branch, so a crossing
                    ' found for a header alone carries over until the next matching textbox is
                    ' placed.
                    numberOfCuts += 1
                    addedNewCutting = False
                End If
            End If
        Next

        If Not IsNothing(lastShownTextBox) Then
            ' The print width ends at the right edge of the last placed textbox. Header label
            ' positions are not considered.
            Me.PrintWidth = lastShownTextBox.Location.X + lastShownTextBox.Width
        End If
    End Sub

    ''' <summary>
    ''' Both bounds are inclusive, so a control that ends or starts exactly on the cut counts as
    ''' crossing.
    ''' </summary>
    Private Function IsLableCrossingCutting(ByVal label As Label) As Boolean
        Return label.Location.X <= numberOfCuts * 10.5 And _
            label.Location.X + label.Width >= numberOfCuts * 10.5
    End Function

    Private Function IsTextboxCrossingCutting(ByVal textBox As TextBox) As Boolean
        Return textBox.Location.X <= numberOfCuts * 10.5 And _
            textBox.Location.X + textBox.Width >= numberOfCuts * 10.5
    End Function

    ''' <summary>
    ''' Gives every textbox the tallest height so the row borders line up. Heights are set back to
    ''' their designer values in Detail1_Format before each row.
    ''' </summary>
    Private Sub Detail1_BeforePrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail1.BeforePrint
        Dim height As Single = 0

        For Each dtl As TextBox In detailLabels
            If dtl.Height > height Then
                height = dtl.Height
            End If
        Next

        For Each dtl As TextBox In detailLabels
            dtl.Height = height
        Next
    End Sub

    ''' <summary>
    ''' Without this reset, the tallest height set for one row would carry into the next row, and
    ''' heights could only grow.
    ''' </summary>
    Private Sub Detail1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail1.Format
        For Each dtl As TextBox In detailLabels
            dtl.Height = detailHeights(dtl)
        Next
    End Sub
End Class
End Namespace
