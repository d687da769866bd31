' Plots several series of Int16 values as lines against a shared set of category labels. The data
' live in _intArr, where column 0 holds the labels and each further column holds one series.
' SetLabels must come first because it sizes and clears the array; SetData then fills one column
' per index, and Display rebuilds Chart1's series from all the columns.
Imports System.Windows.Forms.DataVisualization.Charting

Namespace Parod
Public Class ChartControl
    Private _intArr(0, 0) As Object
    ''' <summary>
    ''' The highest row index of _intArr, one less than the number of labels.
    ''' </summary>
    Private _intArrCount As Integer
    ''' <summary>
    ''' Redraws only the chart, without calling the base control's Refresh.
    ''' </summary>
    Public Overrides Sub Refresh()
        Me.Chart1.Refresh()
    End Sub
    Public Sub SetData(ByRef intData() As Int16, ByVal intPerioIndex As Int16)
        Dim intRowCount As Integer
        intRowCount = UBound(intData) + 1
        ' ReDim Preserve can change only the last dimension, so the rows stay at the label count
        ' while the columns grow to intPerioIndex + 2: with four labels, index 2 gives a 4 x 4
        ' array. A smaller index than before drops the higher columns, and intData may hold no
        ' more entries than there are labels.
        ReDim Preserve Me._intArr(_intArrCount, intPerioIndex + 1)
        For intRow As Integer = 0 To intRowCount - 1
            Me._intArr(intRow, intPerioIndex + 1) = intData(intRow)
        Next intRow
    End Sub

    Public Sub SetLabels(ByRef strLabel() As String)
        Dim intRow As Integer
        Me._intArrCount = UBound(strLabel)
        ' Starts a fresh array with two data columns, discarding earlier data; each label is
        ' padded with a space on either side.
        ReDim Me._intArr(Me._intArrCount, 2)
        For intRow = 0 To Me._intArrCount
            Me._intArr(intRow, 0) = " " & strLabel(intRow) & " "
        Next intRow
    End Sub

    Public Sub Display(ByRef strDataLabel() As String)
        Me.Chart1.Series.Clear()
        ' Every column after the labels becomes a series, including columns SetData never filled,
        ' so strDataLabel needs one entry for each such column.
        Dim intColCount As Integer = Me._intArr.GetLength(1) - 1
        Dim intRowCount As Integer = Me._intArr.GetLength(0)
        For intCol As Integer = 1 To intColCount
            Dim objSeries As New Series
            objSeries.XValueType = ChartValueType.String
            objSeries.YValueType = ChartValueType.Auto
            objSeries.ChartType = SeriesChartType.Line
            objSeries.IsXValueIndexed = True
            objSeries.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            objSeries.BorderWidth = 2
            objSeries.LegendText = strDataLabel(intCol - 1)
            For intRow As Integer = 0 To intRowCount - 1
                Dim objPoint As New DataPoint
                objPoint.SetValueXY(Me._intArr(intRow, 0), Me._intArr(intRow, intCol))
                objPoint.AxisLabel = Me._intArr(intRow, 0).ToString
                objSeries.Points.Add(objPoint)
            Next
            ' Indexed points are numbered from 1, so the X axis spans 1 to the row count.
            Me.Chart1.ChartAreas.Item(0).AxisX.Minimum = 1
            Me.Chart1.ChartAreas.Item(0).AxisX.Maximum = intRowCount
            Me.Chart1.Series.Add(objSeries)
        Next
    End Sub
End Class
End Namespace
