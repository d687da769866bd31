' Fills the pre-request form's labels, checkboxes and text boxes, either for a new request or from
' a saved SEPrerequest row. getData fixes the order: GetProvider sets lngPid, GetPatient uses
' lngPid, and GetPreRequest sets bEstimateCost and the form fields before the grids are filled and
' CheckPreRequest runs. The helpers build surface letter strings and store the first measure given
' for each tooth or surface in the shared objTooth and objSurface arrays. lngID selects the saved
' row, and zero means a new form.
Imports OPUS.UI.General
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmSERequest
    Inherits frmBase


    ''' <summary>
    ''' Builds a surface string one step at a time, with i choosing the step. i=1 replaces the whole
    ''' string with "m", 2, 4 and 5 append a letter, and 3 inserts a tooth-dependent letter. Other
    ''' values of i leave the text unchanged. strText is ByRef, so the caller's variable changes as
    ''' well as the return value.
    ''' </summary>
    Private Function ConcatenateSurfaces(ByRef strText As String, ByRef i As Short, ByRef intTooth As Short) As String

        Select Case i
            Case 1
                strText = "m"


            Case 2
                strText = strText & "d"

            Case 3
                Dim strInlayS As String
                Select Case intTooth
                    ' Teeth 11-13, 21-23, 31-33 and 41-43 take "i". Every other tooth number takes
                    ' "o".
                    Case 11 To 13, 21 To 23, 31 To 33, 41 To 43
                        strInlayS = "i"
                    Case Else
                        strInlayS = "o"
                End Select

                ' A two-letter string gets the letter in the middle, so "md" becomes "mid" for
                ' tooth 21 and "mod" for tooth 16. Any other length gets it appended, so "m"
                ' becomes "mo".
                If Len(strText) = 2 Then
                    strText = Strings.Left(strText, 1) & strInlayS & Strings.Right(strText, 1)
                Else
                    strText = strText & strInlayS
                End If


            Case 4
                strText = strText & "b"


            Case 5
                strText = strText & "l"

        End Select
        ConcatenateSurfaces = strText

    End Function


    ''' <summary>
    ''' Appends measure and symbol, separated from existing text by one space. For example, "A" with
    ''' "5" and "%" gives "A 5%", and empty text gives "5%". An empty measure returns the text
    ''' unchanged and ignores the symbol. strText is ByRef and is changed in place.
    ''' </summary>
    Private Function ConcatenateString(ByRef strText As String, ByRef strMeasure As String, ByRef strSymbol As String) As String

        If strMeasure <> "" Then
            If strText <> "" Then
                strText = strText & " " & strMeasure & strSymbol
            Else
                strText = strMeasure & strSymbol
            End If
        End If
        ConcatenateString = strText

    End Function

    ''' <summary>
    ''' For each of the five flags equal to 1, the matching objSurface column for intIndex gets the
    ''' measure, but only while that slot is still 0. The first measure stored for a surface wins
    ''' and later calls never overwrite it. Flags other than 1 are ignored.
    ''' </summary>
    Private Sub SetSurface(ByRef intIndex As Short, ByRef intFl1 As Short, ByRef intFl2 As Short, ByRef intFl3 As Short, ByRef intFl4 As Short, ByRef intFl5 As Short, ByRef objSurfaceMeasure As SurfaceMeasure)

        If intFl1 = 1 Then
            If objSurface(intIndex, 1) = 0 Then objSurface(intIndex, 1) = objSurfaceMeasure
        End If

        If intFl2 = 1 Then
            If objSurface(intIndex, 2) = 0 Then objSurface(intIndex, 2) = objSurfaceMeasure
        End If
        If intFl3 = 1 Then
            If objSurface(intIndex, 3) = 0 Then objSurface(intIndex, 3) = objSurfaceMeasure
        End If
        If intFl4 = 1 Then
            If objSurface(intIndex, 4) = 0 Then objSurface(intIndex, 4) = objSurfaceMeasure
        End If

        If intFl5 = 1 Then
            If objSurface(intIndex, 5) = 0 Then objSurface(intIndex, 5) = objSurfaceMeasure
        End If

    End Sub

    ''' <summary>
    ''' Stores the measure in objTooth under the same first-write-wins rule as SetSurface.
    ''' </summary>
    Private Sub SetTooth(ByRef intIndex As Short, ByRef objToothMeasure As ToothMeasure)

        Dim iIndex As Short

        'patch 7.1.536
        If intIndex > 50 Then
            ' Numbers above 50 are converted through ConvertToPermTooth on their string form. That
            ' number and its converted number therefore share one objTooth slot.
            iIndex = CShort(ConvertToPermTooth(intIndex.ToString))
        Else
            iIndex = intIndex
        End If

        If objTooth(iIndex) = 0 Then objTooth(iIndex) = objToothMeasure

    End Sub

    Private Sub getData()

        ' Must come first, because it sets lngPid, which GetPatient uses to pick the patient.
        GetProvider()

        'Patient
        GetPatient()

        ' Also sets bEstimateCost before CheckPreRequest runs.
        GetPreRequest(lngID)

        PopulateGeneralGrid(lngID, strID)

        PopulateEstimateGrid()

        CheckPreRequest()

    End Sub
    Private Sub GetProvider()

        ' With Resume Next, a failed query or worker load does not stop the form. The labels are
        ' then filled from whatever WkrPrint currently holds.
        On Error Resume Next

        Dim rstemp As ADODB.Recordset

        ' A new request takes the worker from pubWID/pubCID and the patient from GLBPID. A saved
        ' one reads BID, RID and PID from its row, and if no row matches, lngPid keeps its
        ' previous value.
        If lngID = 0 Then
            WkrPrint.IniWorker(pubWID, pubCID)
            lngPid = GLBPID
        Else
            rstemp = New ADODB.Recordset
            rstemp.Open("SELECT BID, RID, PID FROM SEPrerequest WHERE SEPrerequestID = " & lngID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rstemp.EOF Then
                WkrPrint.IniWorker(rstemp.Fields("BID").Value, rstemp.Fields("RID").Value)
                lngPid = rstemp.Fields("PID").Value
            End If
            rstemp.Close()
            rstemp = Nothing
        End If

        lblProvName.Text = WkrPrint.CompName

        ' Adr1 is shown when present, otherwise Adr2.
        If WkrPrint.Adr1 <> "" Then
            lblProvAddress.Text = WkrPrint.Adr1
        Else
            lblProvAddress.Text = WkrPrint.Adr2
        End If

        If Trim(WkrPrint.PostNo) <> "" Then
            Dim strTmp As String
            ' Only the first five characters of the postal code are used, split three plus two, so
            ' "12345" shows as "123 45". A four-character code "1234" gives "123 34", because Left
            ' and Right overlap. The city is shown only when a postal code exists.
            strTmp = Strings.Left(WkrPrint.PostNo, 5)
            lblProvZipCode.Text = Strings.Left(strTmp, 3) & " " & Strings.Right(strTmp, 2)
            lblProvCity.Text = WkrPrint.PostAdr
        End If

        lblProvOrgData.Text = WkrPrint.OrgNo
        lblLevNoData.Text = WkrPrint.LevNo
        lblBusinessNoData.Text = WkrPrint.ClinicNo

    End Sub
    Private Sub GetPatient()

        ' Reloads the patient only when the cached actor differs, so repeated calls for the same
        ' patient cost nothing.
        If objPasRS.ActorID <> lngPid Then PasVelgRS(lngPid)

        If objPasRS.ActorID > 0 Then
            ' The zero Date literal is the unset default. The personal number is shown only when
            ' both it and a birth date exist.
            If objPasRS.PasPersNr <> "" And objPasRS.PasFDato <> #12:00:00 AM# Then
                lblPatSSN.Text = SkapaPnr(objPasRS.PasFDato, objPasRS.PasPersNr, True, True)
            End If
            ' Trim removes the joining space when the first or last name is empty.
            lblPatName.Text = Trim(objPasRS.PasFNavn & " " & objPasRS.PasENavn)
        End If

    End Sub
    ''' <summary>
    ''' True when dtmDate lies after January 1 of the year the patient turns 65, counted from the
    ''' birth year only. For birth year Y the threshold is January 1 of Y+65. A date one day later
    ''' gives a DateDiff of -1 and True, while the threshold day itself gives 0 and False. The
    ''' result stays False when no birth date is set.
    ''' </summary>
    Private Function QualifiedEstimateCost(ByVal dtmDate As Date) As Boolean

        If objPasRS.PasFDato <> #12:00:00 AM# Then
            If DateDiff(
                Microsoft.VisualBasic.DateInterval.Day,
                dtmDate,
                DateAdd(DateInterval.Year,
                        65,
                        MakeDate(CStr(Year(objPasRS.PasFDato)), "01", "01"))
            ) < 0 Then
                QualifiedEstimateCost = True
            End If
        End If

    End Function
    Private Sub GetPreRequest(ByRef lngPRID As Integer)

        ' Any other runtime error is skipped, so a missing column or a malformed field leaves the
        ' affected control unchanged and processing continues.
        On Error Resume Next

        Dim rstemp As ADODB.Recordset
        Dim lstrSQL As String
        Dim iInd As Short
        Dim iLen As Short
        Dim strTmp As String
        Dim strTmp1 As String

        'Skapa tomt formulär
        If lngPRID = 0 Then
            ' A new request has no stored fields. The tooth data is loaded instead, and the
            ' estimate flag is judged against today.
            GetToothInfo()

            bEstimateCost = QualifiedEstimateCost(Today)

        Else   'Fylla formulär med data
            rstemp = New ADODB.Recordset
            lstrSQL = "SELECT * FROM SEPrerequest WHERE SEPrerequestID = " & lngPRID
            ' Clearing first means Err.Number reflects only this Open. A failed query then exits
            ' before any control is touched.
            Err.Clear()
            rstemp.Open(lstrSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Err.Number <> 0 Then
                rstemp = Nothing
                Exit Sub
            End If

            If Not rstemp.EOF Then

                ' A null RegDate leaves bEstimateCost at its current value.
                If Not IsDBNull(rstemp.Fields("RegDate").Value) Then
                    bEstimateCost = QualifiedEstimateCost(CDate(rstemp.Fields("RegDate").Value))
                End If

                'InfoGivning Intention
                If IkkeNullBool(rstemp.Fields("Inlay").Value) Then chkIntention(0).CheckState = CheckState.Checked
                ' Each flag can only set its box to Checked. A false or null field leaves the box
                ' as it already was.
                If IkkeNullBool(rstemp.Fields("Orthodontics").Value) Then chkIntention(1).CheckState = CheckState.Checked
                If IkkeNullBool(rstemp.Fields("Par16").Value) Then chkIntention(2).CheckState = CheckState.Checked
                If IkkeNullBool(rstemp.Fields("IncreasedComp").Value) Then chkIntention(3).CheckState = CheckState.Checked
                If IkkeNullBool(rstemp.Fields("Aids").Value) Then chkIntention(4).CheckState = CheckState.Checked
                If IkkeNullBool(rstemp.Fields("TimeCharge").Value) Then chkIntention(5).CheckState = CheckState.Checked
                If IkkeNullBool(rstemp.Fields("Implant").Value) Then chkIntention(6).CheckState = CheckState.Checked
                If IkkeNullBool(rstemp.Fields("TwoStepTrial").Value) Then chkIntention(7).CheckState = CheckState.Checked
                If IkkeNullBool(rstemp.Fields("Voluntary").Value) Then chkIntention(8).CheckState = CheckState.Checked
                If IkkeNullBool(rstemp.Fields("HighExpCover").Value) Then chkIntention(9).CheckState = CheckState.Checked
                'Info
                If IkkeNullBool(rstemp.Fields("LAF").Value) Then chkInfo(0).CheckState = CheckState.Checked
                If IkkeNullBool(rstemp.Fields("LSP").Value) Then chkInfo(1).CheckState = CheckState.Checked
                If IkkeNullBool(rstemp.Fields("Compl").Value) Then chkInfo(2).CheckState = CheckState.Checked
                'Behov av.
                If IkkeNullBool(rstemp.Fields("EstimateOfCost").Value) Then chkCost.CheckState = CheckState.Checked
                txtSent.Text = IkkeNull(rstemp.Fields("SentBy").Value)

                'Info
                txtNo(0).Text = IkkeNull(rstemp.Fields("NoOfXRay").Value)
                txtNo(1).Text = IkkeNull(rstemp.Fields("NoOfOPG").Value)
                txtNo(2).Text = IkkeNull(rstemp.Fields("NoOfModels").Value)
                txtNo(3).Text = IkkeNull(rstemp.Fields("NoOfPhoto").Value)
                txtNo(4).Text = IkkeNull(rstemp.Fields("NoOfCertificate").Value)
                txtAnamnes.Text = IkkeNull(rstemp.Fields("Anamnes").Value)
                txt81.Text = IkkeNull(rstemp.Fields("TimeEstimate81").Value)
                txtDentalTechnic.Text = IkkeNull(rstemp.Fields("TimeEstimateDentalTechnic").Value)
                txtTreatUJ.Text = IkkeNull(rstemp.Fields("PlanTreatmUJaw").Value)
                txtTreatLJ.Text = IkkeNull(rstemp.Fields("PlanTreatmLJaw").Value)
                txtNotes.Text = IkkeNull(rstemp.Fields("Notes").Value)

                'Previous Dental Care
                iInd = 1
                ' The field holds tagged pairs such as "<a>12</a>", and each pair fills the
                ' txtPrev entry that GetIndex returns for the tag name. For "<a>12</a>", iInd=1
                ' finds an opening "<", and ">" at 3 gives the name Mid(s,2,1)="a". iInd then
                ' moves to 4, "</" at 6 gives the value Mid(s,4,2)="12", and the closing tag is
                ' passed over because it starts with "</".
                If Not IsDBNull(rstemp.Fields("PrevDentalCare").Value) Then
                    Do While iInd < Len(rstemp.Fields("PrevDentalCare").Value)
                        If Mid(rstemp.Fields("PrevDentalCare").Value, iInd, 1) = "<" And Mid(rstemp.Fields("PrevDentalCare").Value, iInd, 2) <> "</" Then

                            strTmp = Mid(rstemp.Fields("PrevDentalCare").Value, iInd + 1, InStr(iInd, rstemp.Fields("PrevDentalCare").Value, ">") - iInd - 1)
                            iInd = iInd + Len(strTmp) + 2
                            strTmp1 = Mid(rstemp.Fields("PrevDentalCare").Value, iInd, InStr(iInd, rstemp.Fields("PrevDentalCare").Value, "</") - iInd)
                            txtPrev(GetIndex(strTmp)).Text = strTmp1

                        End If
                        iInd = iInd + 1

                    Loop
                End If

                'Caries
                iInd = 1
                ' Same tag parsing as above, filling txtCaries.
                If Not IsDBNull(rstemp.Fields("Caries").Value) Then
                    Do While iInd < Len(rstemp.Fields("Caries").Value)
                        If Mid(rstemp.Fields("Caries").Value, iInd, 1) = "<" And Mid(rstemp.Fields("Caries").Value, iInd, 2) <> "</" Then

                            strTmp = Mid(rstemp.Fields("Caries").Value, iInd + 1, InStr(iInd, rstemp.Fields("Caries").Value, ">") - iInd - 1)
                            iInd = iInd + Len(strTmp) + 2
                            strTmp1 = Mid(rstemp.Fields("Caries").Value, iInd, InStr(iInd, rstemp.Fields("Caries").Value, "</") - iInd)
                            txtCaries(GetIndex(strTmp)).Text = strTmp1

                        End If
                        iInd = iInd + 1

                    Loop
                End If

                'Perio
                iInd = 1
                ' Same tag parsing, filling txtPerio.
                If Not IsDBNull(rstemp.Fields("perio").Value) Then
                    Do While iInd < Len(rstemp.Fields("perio").Value)
                        If Mid(rstemp.Fields("perio").Value, iInd, 1) = "<" And Mid(rstemp.Fields("perio").Value, iInd, 2) <> "</" Then

                            strTmp = Mid(rstemp.Fields("perio").Value, iInd + 1, InStr(iInd, rstemp.Fields("perio").Value, ">") - iInd - 1)
                            iInd = iInd + Len(strTmp) + 2
                            strTmp1 = Mid(rstemp.Fields("perio").Value, iInd, InStr(iInd, rstemp.Fields("perio").Value, "</") - iInd)
                            txtPerio(GetIndex(strTmp)).Text = strTmp1

                        End If
                        iInd = iInd + 1

                    Loop
                End If

                'Apikal
                iInd = 1
                ' Same tag parsing, filling txtApikal.
                If Not IsDBNull(rstemp.Fields("Apikal").Value) Then
                    Do While iInd < Len(rstemp.Fields("Apikal").Value)
                        If Mid(rstemp.Fields("Apikal").Value, iInd, 1) = "<" And Mid(rstemp.Fields("Apikal").Value, iInd, 2) <> "</" Then

                            strTmp = Mid(rstemp.Fields("Apikal").Value, iInd + 1, InStr(iInd, rstemp.Fields("Apikal").Value, ">") - iInd - 1)
                            iInd = iInd + Len(strTmp) + 2
                            strTmp1 = Mid(rstemp.Fields("Apikal").Value, iInd, InStr(iInd, rstemp.Fields("Apikal").Value, "</") - iInd)
                            txtApikal(GetIndex(strTmp)).Text = strTmp1

                        End If
                        iInd = iInd + 1

                    Loop
                End If

                'PlanTreatm
                iInd = 1
                ' Same tag parsing, filling txtPlan.
                If Not IsDBNull(rstemp.Fields("PlanTreatm").Value) Then
                    Do While iInd < Len(rstemp.Fields("PlanTreatm").Value)
                        If Mid(rstemp.Fields("PlanTreatm").Value, iInd, 1) = "<" And Mid(rstemp.Fields("PlanTreatm").Value, iInd, 2) <> "</" Then

                            strTmp = Mid(rstemp.Fields("PlanTreatm").Value, iInd + 1, InStr(iInd, rstemp.Fields("PlanTreatm").Value, ">") - iInd - 1)
                            iInd = iInd + Len(strTmp) + 2
                            strTmp1 = Mid(rstemp.Fields("PlanTreatm").Value, iInd, InStr(iInd, rstemp.Fields("PlanTreatm").Value, "</") - iInd)
                            txtPlan(GetIndex(strTmp)).Text = strTmp1

                        End If
                        iInd = iInd + 1

                    Loop
                End If
            End If

            rstemp.Close()
            rstemp = Nothing
        End If

    End Sub
End Class
