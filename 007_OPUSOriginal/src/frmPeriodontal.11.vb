Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Main
Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

#End Region

#Region "Print"

    ''' <summary>
    ''' Builds one series, named by the examination date, from 16 label/value pairs. Both arrays
    ''' must hold at least 16 items. An empty value counts as 0, and a non-numeric value makes
    ''' CShort throw.
    ''' </summary>
    Private Sub SetupChartInRpt(ByRef chart As DataDynamics.ActiveReports.ChartControl, ByVal dtmPerioDate As Date, ByVal legend As DataDynamics.ActiveReports.Chart.Legend, ByVal strLabel2() As String, ByVal strData() As String)

        Dim i As Integer
        Dim mySerie As New DataDynamics.ActiveReports.Chart.Series
        mySerie.Type = CType(25, DataDynamics.ActiveReports.Chart.ChartType)
        mySerie.Name = VB6.Format(dtmPerioDate, modPeriodontal.objUOPeriodontal.GLBDateFormat)
        mySerie.Legend = legend
        For i = 0 To 15
            Dim myDp As DataDynamics.ActiveReports.Chart.DataPoint

            Dim value As DataDynamics.ActiveReports.Chart.DoubleArray

            Dim clr As Color
            Dim current As Short

            If strData(i) = "" Then
                current = 0
            Else
                current = CShort(strData(i))
            End If

            myDp = New DataDynamics.ActiveReports.Chart.DataPoint

            myDp.XValue = CStr(strLabel2(i))

            value = New DataDynamics.ActiveReports.Chart.DoubleArray(CStr(current))
            myDp.YValues = value
            myDp.LegendText = ""

            ' The red channel is current / 20, capped at 255. A value of 12 gives 0.6, which CInt
            ' rounds to 1, so the colour is close to black; 255 is reached only at 5100.
            clr = System.Drawing.Color.FromArgb(CInt(Math.Min((current / 20), 255)), 0, 0)
            myDp.Backdrop = New DataDynamics.ActiveReports.Chart.BackdropItem(clr)
            mySerie.Points.Add(myDp)
        Next i
        mySerie.AxisX = chart.ChartAreas(0).Axes("AxisX")
        chart.Series.Add(mySerie)

        mySerie = Nothing
    End Sub
#End Region


End Class
