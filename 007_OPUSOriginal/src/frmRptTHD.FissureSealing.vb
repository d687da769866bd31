' FissureSealingData, as frmRptTHD uses it (_fsData, ResetFSData in .TranslateGrid.vb, HentData in .HentData.vb): the
' fissure-sealing counts of one age group, which HentData adds up patient by patient.
Friend Class FissureSealingData
    Public AgeGroup As Integer
    Public PatientCount As Integer
    Public ExamCount As Integer
    Public ToothCount As Integer
    Public SurfaceCount As Integer
End Class

' frmRptTHD members that its load (frmRptTHD.Load.vb) calls.
Partial Friend Class frmRptTHD

    ' The Libretto file TransferLibretto writes: the standard one (btnTransfer_Click) or Östergötland's (its export name).
    Private Enum LibrettoVersion
        Standard
        Osterbrilato
    End Enum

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
    ' The fissure-sealing tab (Norway; VelgPB_Click, the load's InitializeGridFissureSealing): HentData once an age group,
    ' 6 to 6 + _fissureSealingAge, each filling its _fsData entry (patients, examined, sealed teeth and surfaces), then the rows.
    Private Sub GetFissureSealingData()
        ResetFSData()
        SettHeading()
        For age As Integer = 6 To 6 + _fissureSealingAge
            If Stopped Then Exit For
            HentData(False, 0, 0, 0, 0, 0, age)
        Next
        DisplayFissureSealingRows(Not Stopped)
    End Sub

    ' One row an age group through AddFissureSealingGridRow and a last row of the sums; without data the ages alone.
    Private Sub DisplayFissureSealingRows(ByVal showData As Boolean)
        Dim patients, exams, teeth, surfaces As Integer
        _fissureSealingGrid.Clear()
        _fissureSealingGrid.ReDim(0, 0, 0, 5)
        For ii As Int16 = 0 To CShort(_fissureSealingAge)
            Dim fs As FissureSealingData = _fsData(ii)
            If showData Then
                AddFissureSealingGridRow(ii, CStr(fs.AgeGroup), "", CStr(fs.PatientCount), CStr(fs.ExamCount), CStr(fs.ToothCount), CStr(fs.SurfaceCount))
                patients += fs.PatientCount : exams += fs.ExamCount : teeth += fs.ToothCount : surfaces += fs.SurfaceCount
            Else
                AddFissureSealingGridRow(ii, CStr(fs.AgeGroup), "", "", "", "", "")
            End If
        Next
        If showData Then AddFissureSealingGridRow(CShort(_fissureSealingAge + 1), "", "Sum", CStr(patients), CStr(exams), CStr(teeth), CStr(surfaces))
        gridFissureSealing.DataSource = _fissureSealingGrid.DataTable
        gridFissureSealing.Rebind(True)
    End Sub

    ' The columns AddFissureSealingGridRow fills: age, sum, patients, examined, sealed teeth, sealed surfaces.
    Private Sub TranslateGridFissureSealingHeader()
        With gridFissureSealing
            .Caption = ProjectResources.frmRptTHD_FissureSealing_Text
            .Columns(0).Caption = "Age"
            .Columns(1).Caption = ""
            .Columns(2).Caption = LoadResString(4543)
            .Columns(3).Caption = LoadResString(4548)
            .Columns(4).Caption = ProjectResources.frmTannlanradex_FissureSealingTooth
            .Columns(5).Caption = ProjectResources.frmTannlanradex_FissureSealingSurface
        End With
    End Sub
End Class
