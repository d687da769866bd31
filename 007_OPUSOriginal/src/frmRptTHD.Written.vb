' FissureSealingData stood nowhere: written from its callers in frmRptTHD (_fsData, ResetFSData in .14.vb, HentData in .2.vb):
' the fissure-sealing counts of one age group, which HentData adds up patient by patient.
Friend Class FissureSealingData
    Public AgeGroup As Integer
    Public PatientCount As Integer
    Public ExamCount As Integer
    Public ToothCount As Integer
    Public SurfaceCount As Integer
End Class

' frmRptTHD members that stood nowhere, written from their callers (the load, frmRptTHD.frm.vb).
Partial Friend Class frmRptTHD

    ' InitializeGroupAge: the upper age of the D3 group, as 022's Patient and StatisticsFetcher give it: 26 before 2025, then 28.
    Private Function GetMaxAgeD3() As Short
        Return CShort(If(Now.Year < 2025, 26, 28))
    End Function

    ' The load shows the home and patient-group filters (hidden by the designer) in the United Kingdom and in New Zealand.
    Private Sub ShowHomeAndPatientGroup()
        lblHome.Visible = True
        cmdAddHome.Visible = True
        cmdDeleteHome.Visible = True
        lstHome.Visible = True
        lblPatientGroup.Visible = True
        cmdAddPatientGroup.Visible = True
        cmdDeletePatientGroup.Visible = True
        lstPatientGroup.Visible = True
    End Sub
End Class
