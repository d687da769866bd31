Imports OPUS.UI.General
Imports OPUS.Data.Dental.Child2011
Imports OPUS.Data.Dental.Libretto
Imports OPUS.Data.Main
Imports OPUS.Helfo.ClinicDB
Imports System.Windows.Forms
Imports C1.Win.C1TrueDBGrid
Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase




    Private Function TransferChildAllowed() As Boolean
        Dim dtSource As New DataTable
        ' The decision rests on the grid of the selected tab, whichever transfer calls this, and
        ' that grid must be bound to a DataTable. If no tab matches, the empty table gives False.
        Dim selectedTabName As String = SSTab.SelectedTab.Name

        If selectedTabName = _SSTab_TabPage3.Name Then
            dtSource = CType(Me.C1TDBGridLibretto.DataSource, DataTable)
        ElseIf selectedTabName = _SSTab_TabPage4.Name Then
            dtSource = CType(Me.C1TDBGridChild2011EPI.DataSource, DataTable)
        ElseIf selectedTabName = _SSTab_TabPage5.Name Then
            dtSource = CType(Me.C1TDBGridChild2011US.DataSource, DataTable)
        ElseIf selectedTabName = tabSymfoni.Name Then
            dtSource = CType(Me.gridSymfoni.DataSource, DataTable)
        End If

        If dtSource.Rows.Count > 0 Then
            TransferChildAllowed = True
        Else
            TransferChildAllowed = False
        End If
    End Function



    Private Sub NoRowsToExportLibretto()
        UserMessage.ShowWarning("Det finns inga rader att exportera.")
    End Sub



    ''' <summary>
    ''' Columns are renamed by position; the table needs at least 47 columns, and column 17 keeps
    ''' its name. _ds is ByRef and is also returned, so the caller gets the same DataSet back.
    ''' </summary>
    Private Function SetupLibrettoDataTable(ByRef _ds As DataSet) As DataSet
        With _ds
            .Tables(0).Columns(0).ColumnName = "ClinicId"
            .Tables(0).Columns(1).ColumnName = "PatientId"
            .Tables(0).Columns(2).ColumnName = "Code1"
            .Tables(0).Columns(3).ColumnName = "PersonalNo"
            .Tables(0).Columns(4).ColumnName = "Lastname"
            .Tables(0).Columns(5).ColumnName = "Firstname"
            .Tables(0).Columns(6).ColumnName = "NoThanks"
            .Tables(0).Columns(7).ColumnName = "NotReceived"
            .Tables(0).Columns(8).ColumnName = "US"
            .Tables(0).Columns(9).ColumnName = "Ready"
            .Tables(0).Columns(10).ColumnName = "RecordDate"
            .Tables(0).Columns(11).ColumnName = "Status"
            .Tables(0).Columns(12).ColumnName = "CPITN"
            .Tables(0).Columns(13).ColumnName = "OI"
            .Tables(0).Columns(14).ColumnName = "Tobacco"
            .Tables(0).Columns(15).ColumnName = "Risc"


            .Tables(0).Columns(16).ColumnName = "Implant"


            .Tables(0).Columns(18).ColumnName = "NT"
            .Tables(0).Columns(19).ColumnName = "ST"
            .Tables(0).Columns(20).ColumnName = "DT"

            .Tables(0).Columns(21).ColumnName = "MT"
            .Tables(0).Columns(22).ColumnName = "FT"
            .Tables(0).Columns(23).ColumnName = "DMFT"
            .Tables(0).Columns(24).ColumnName = "D0"
            .Tables(0).Columns(25).ColumnName = "D1"
            .Tables(0).Columns(26).ColumnName = "D2"
            .Tables(0).Columns(27).ColumnName = "D3"
            .Tables(0).Columns(28).ColumnName = "D4"
            .Tables(0).Columns(29).ColumnName = "D5"
            .Tables(0).Columns(30).ColumnName = "D6"
            .Tables(0).Columns(31).ColumnName = "DFSa"
            .Tables(0).Columns(32).ColumnName = "D1D2a"
            .Tables(0).Columns(33).ColumnName = "DS"
            .Tables(0).Columns(35).ColumnName = "FS"
            .Tables(0).Columns(34).ColumnName = "MS"
            .Tables(0).Columns(36).ColumnName = "DMFS"
            .Tables(0).Columns(37).ColumnName = "FSa"
            .Tables(0).Columns(38).ColumnName = "DSa"
            .Tables(0).Columns(39).ColumnName = "Code1Right"
            .Tables(0).Columns(40).ColumnName = "DFS"
            .Tables(0).Columns(41).ColumnName = "DFT"
            .Tables(0).Columns(42).ColumnName = "Age"

            .Tables(0).Columns(maxCol).ColumnName = "NationalRegistryId"

            .Tables(0).Columns(44).ColumnName = "TMDS"
            .Tables(0).Columns(45).ColumnName = "SelfPerceivedOralHealth"
            .Tables(0).Columns(46).ColumnName = "EmployeeSSN"

        End With

        Return _ds
    End Function

    Private Function CalculateMeanDMFT(ByVal arrListDMFT As ArrayList) As Decimal
        ' Kolla att det inte är tomma värden
        If arrListDMFT.Count <> 0 Then
            ' Deklarera variablarna som ska användas
            Dim i As Long
            Dim intSum As Long
            For i = 0 To (arrListDMFT.Count - 1)
                intSum += arrListDMFT(CInt(i))
            Next
            ' Beräkna mean-värdet.
            CalculateMeanDMFT = CDec(System.Math.Round(intSum / (arrListDMFT.Count), 2))
        Else
            CalculateMeanDMFT = 0
        End If

    End Function

    Private Function CalculateSiCIndex(ByVal arrListDMFT As ArrayList) As Decimal
        ' Kolla att det inte är tomma värden
        Dim _decSiC As Decimal = 0
        If arrListDMFT.Count <> 0 Then
            ' Deklarera variablarna som ska användas
            Dim i As Long
            Dim intSum As Long
            Dim intSiCNumPat As Long
            ' Sortera listan av värden. Viktigt att värdena sorteras
            ' i stigande ordning.
            arrListDMFT.Sort()
            ' Beräkna antalet patienter som ingår i gruppen med
            ' högst värden dvs. 33 procent av alla patienter.
            intSiCNumPat = CLng(CDec(arrListDMFT.Count / 3))
            ' The list is sorted ascending, so this loop walks the top third from the end.
            ' intSiCNumPat = CLng(Count / 3) rounds to the nearest whole number: 9 values give 3,
            ' 11 give 4 (3.67), and 1 gives 0, in which case the loop body never runs.
            For i = (arrListDMFT.Count - 1) To (arrListDMFT.Count - intSiCNumPat) Step -1
                intSum += arrListDMFT(CInt(i))
            Next
            ' This guards the division when intSiCNumPat is 0; a top third whose DMFT values are
            ' all 0 also yields 0. Example: sorted {0,1,1,2,3,5,6,7,8} sums 8+7+6 = 21, so SiC =
            ' 21 / 3 = 7.00.
            If intSum <> 0 Then
                _decSiC = CDec(System.Math.Round(intSum / (intSiCNumPat), 2))
            End If

        End If

        Return _decSiC
    End Function

    'This function calculates the months from the recallDate until now
    Private Function GetLagInMonths(ByVal recallDate As DateTime) As Long

        ' Decalre lag variable and make calculation
        Dim lag As Long
        Dim strFirstDayOfWeek As FirstDayOfWeek = FirstDayOfWeek.Monday
        strFirstDayOfWeek = CType(Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.FirstDayOfWeek, FirstDayOfWeek)
        ' DateDiff with Month counts calendar month boundaries and ignores the day: 31 Jan to 1
        ' Feb gives 1, while 1 Jan to 31 Jan gives 0. A recall in the future gives a negative lag.
        ' The week arguments only affect week intervals.
        lag = DateDiff(DateInterval.Month, recallDate, Date.Now(), strFirstDayOfWeek, FirstWeekOfYear.Jan1)

        Return lag

    End Function

    Private Function GetExaminedTreatmentLastYears(ByVal records As DataTable, ByVal years As Integer) As Long
        Dim patientList As List(Of Integer)
        patientList = GetListOfActorId(records)

        Return GetNoOfUSLastYears(patientList, years)
    End Function

    Private Function GetNoOfUSLastYears(ByVal patientList As List(Of Integer), ByVal years As Integer) As Long

        Dim examCount As Long = 0
        Dim patientId As Integer
        ' years includes the current year: years = 3 in year Y starts at 1 January of Y − 2, and
        ' years = 0 starts at 1 January of next year.
        years -= 1
        Dim yearFrom As DateTime = DataKonv.MakeDate(CType(Year(Now) - years, String), 1, 1)

        For Each patientId In patientList
            ' There is one web call per list entry, so a repeated ActorID is counted again.
            examCount += Me._opusGlb.DentalWebService.GetNoOfUSFromDate(patientId, yearFrom)
        Next

        Return examCount

    End Function

    Private Function GetListOfActorId(ByVal records As DataTable) As List(Of Integer)
        Dim jList As New List(Of Integer)
        If records.Rows.Count > 0 Then

            For Each record As DataRow In records.Rows
                ' Every row needs an ActorID convertible to Integer. An empty table returns an
                ' empty list and, later, a count of 0.
                jList.Add(CType(record("ActorID"), Integer))
            Next
        End If

        Return jList

    End Function

End Class
