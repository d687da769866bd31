Imports System.Linq
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The patient statistics window (Reports menu, Service.GetPatientStatisticsForm) is laid out by its designer's
' InitializeComponent: its filters and grid stand in it, and its check boxes answer by index, as its Load reads them.
Public Class PatientStatisticsTests

    <Fact>
    Public Sub StatisticsWindowHoldsItsFiltersAndGrid()
        Using form = CType(New Service().GetPatientStatisticsForm(False), frmPasientStat)
            Assert.Contains(form.TDBGrid, form.Controls.Cast(Of Control)())
            Assert.Contains(form.Frame3, form.Controls.Cast(Of Control)())
            Assert.Same(form._chkBox_1, form.chkBox(1))
        End Using
    End Sub

End Class
