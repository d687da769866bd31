Option Strict Off
Option Explicit On
' What its callers use (cmdSave_Click: SaveData, then bSaved and lngID for the print and the C-takt transfer) and
' what the form reads back (GetProvider, GetPreRequest, PopulateGeneralGrid, CheckPreRequest): the FK pre-assessment is
' saved in SEPrerequest (the columns GetPreRequest reads, the tooth texts as PrepareDataForSaving tags them), its selected
' treatments in SEPrerequestEstimateRows (the columns PopulateGeneralGrid reads, Amount as the row's total), and a new one
' gets its journal line (Svensk.oKodeForhandsprovning, RefTBID = the request; InsuranceSystem of the pre-2008 system, 022's
' InsuranceSystemType.SeTVR99, as CheckPreRequest and frmHenvList list these by InsuranceSystem <> 200807).
Partial Friend Class frmSERequest

    ''' <summary>
    ''' Writes the request row to SEPrerequest, replaces its estimate rows, and on a first save adds
    ''' a journal line, all in one transaction. bSaved becomes True only after the commit, so
    ''' callers see False whenever any step fails.
    ''' </summary>
    Private Sub SaveData()
        Dim lngCaseNo As Integer
        Dim strPrev As String = "", strCaries As String = "", strPerio As String = "", strPlan As String = "", strApikal As String = ""
        Dim Conn As New ADODB.Connection
        Dim cmd As ADODB.Command
        Dim rs As New ADODB.Recordset
        Dim i As Integer
        Dim bNew As Boolean = (lngID = 0)
        bSaved = False
        Try
            ' This runs before the connection opens. If it throws, Conn.State is still 0, so the
            ' Catch skips the rollback.
            PrepareDataForSaving(lngCaseNo, strPrev, strCaries, strPerio, strPlan, strApikal)
            Conn.ConnectionString = AdoCon.ConnectionString
            Conn.Open()
            Conn.BeginTrans()
            ' With lngID 0 the query returns no row, and AddNew on this keyset, optimistically
            ' locked cursor creates one. An existing ID is edited in place, and its BID, RID, PID,
            ' RegDate and CaseNo are left as stored.
            cmd = NewCommand(Conn, "SELECT * FROM SEPrerequest WHERE SEPrerequestID = ?", lngID)
            rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If bNew Then
                rs.AddNew()
                rs.Fields("BID").Value = pubWID
                rs.Fields("RID").Value = pubCID
                rs.Fields("PID").Value = lngPid
                rs.Fields("RegDate").Value = Now
                rs.Fields("CaseNo").Value = lngCaseNo
            End If
            ' The column names match chkIntention(0..9) by position, so reordering either side
            ' writes checkboxes to the wrong columns.
            Dim Intention() As String = {"Inlay", "Orthodontics", "Par16", "IncreasedComp", "Aids", "TimeCharge", "Implant", "TwoStepTrial", "Voluntary", "HighExpCover"}
            For i = 0 To 9
                rs.Fields(Intention(i)).Value = (chkIntention(i).CheckState = CheckState.Checked)
            Next
            Dim Info() As String = {"LAF", "LSP", "Compl"}
            For i = 0 To 2
                rs.Fields(Info(i)).Value = (chkInfo(i).CheckState = CheckState.Checked)
            Next
            rs.Fields("EstimateOfCost").Value = (chkCost.CheckState = CheckState.Checked)
            rs.Fields("SentBy").Value = txtSent.Text
            ' These map by position to txtNo(0..4), for example txtNo(0) to NoOfXRay.
            Dim No() As String = {"NoOfXRay", "NoOfOPG", "NoOfModels", "NoOfPhoto", "NoOfCertificate"}
            For i = 0 To 4
                rs.Fields(No(i)).Value = DataKonv.TilNull(txtNo(i).Text, "")
            Next
            rs.Fields("Anamnes").Value = txtAnamnes.Text
            rs.Fields("TimeEstimate81").Value = txt81.Text
            rs.Fields("TimeEstimateDentalTechnic").Value = txtDentalTechnic.Text
            rs.Fields("PlanTreatmUJaw").Value = txtTreatUJ.Text
            rs.Fields("PlanTreatmLJaw").Value = txtTreatLJ.Text
            rs.Fields("Notes").Value = txtNotes.Text
            rs.Fields("PrevDentalCare").Value = strPrev
            rs.Fields("Caries").Value = strCaries
            rs.Fields("perio").Value = strPerio
            rs.Fields("Apikal").Value = strApikal
            rs.Fields("PlanTreatm").Value = strPlan
            rs.Update()
            ' The key is read back after Update. The estimate rows and the journal line below use
            ' it as their link to this request.
            lngID = rs.Fields("SEPrerequestID").Value
            rs.Close()

            ' Estimate rows are replaced wholesale. Every old row for the request is deleted, then
            ' only grid rows marked Selected are inserted again.
            NewCommand(Conn, "DELETE FROM SEPrerequestEstimateRows WHERE SEPrerequest_ID = ?", lngID).Execute()
            For i = 0 To arrGenView.Count - 1
                If arrGenView(i, ColType.Selected) = True Then
                    Dim NoOf As Double = Val(arrGenView(i, ColType.NoOf))
                    ' Val reads only a dot as the decimal separator, so "125,50" becomes 125.5.
                    ' With NoOf 2 the stored Amount is 251. A NoOf of 0 or a blank one keeps the
                    ' unit amount.
                    Dim Amount As Double = Val(Replace(arrGenView(i, ColType.Amount), ",", "."))
                    If NoOf > 0 Then Amount = Amount * NoOf
                    NewCommand(Conn, "INSERT INTO SEPrerequestEstimateRows (SEPrerequest_ID, RegDate, JournalText, RateNo, Journal_ID, IncrComp, Debit, InternalCode, Tooth, NoOf, Amount) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", _
                        lngID, DataKonv.TilNull(arrGenView(i, ColType.RegDate), ""), arrGenView(i, ColType.Text_Renamed), arrGenView(i, ColType.RateNo), _
                        DataKonv.IkkeNullTall(arrGenView(i, ColType.JournalID)), CBool(arrGenView(i, ColType.IncrComp)), arrGenView(i, ColType.Debit), _
                        arrGenView(i, ColType.InternalCode), arrGenView(i, ColType.Tooth), NoOf, Amount).Execute()
                End If
            Next

            ' Only a first save writes the journal line, so saving an existing request again adds
            ' no duplicate.
            If bNew Then
                NewCommand(Conn, "INSERT INTO Journal (Kode, Tekst, Dato, BID, RID, User_ID, PID, RefTBID, InsuranceSystem, Status) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, 'U')", _
                    Svensk.oKodeForhandsprovning, "Förhandsprövning, ärende " & lngCaseNo, Now, pubWID, pubCID, _
                    OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID, lngPid, lngID, CInt(OPUS.Main.InsuranceSystemType.SeTVR99)).Execute()
            End If
            Conn.CommitTrans()
            bSaved = True
            OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Nothing, False, False)
        Catch ex As Exception
            ' A non-zero state means the connection opened. The rollback then undoes the request
            ' row, its estimate rows and the journal line together.
            If Conn.State <> 0 Then Conn.RollbackTrans()
            ' Resetting lngID makes the next attempt insert again instead of looking for a row
            ' that was rolled back.
            If bNew Then lngID = 0
            ErrMod.VisErr(Me, ex, "frmSERequest.SaveData")
        Finally
            If Conn.State <> 0 Then Conn.Close()
        End Try
    End Sub

    ' A command on the connection with its values as parameters, in order.
    Private Function NewCommand(ByVal Conn As ADODB.Connection, ByVal Sql As String, ByVal ParamArray Values() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = Sql
        ' An empty ParamArray has UBound -1, so no parameters are added. Otherwise each value
        ' becomes an adVariant input, matching the ? placeholders by position.
        For i As Integer = 0 To UBound(Values)
            cmd.Parameters.Append(cmd.CreateParameter("p" & i, ADODB.DataTypeEnum.adVariant, ADODB.ParameterDirectionEnum.adParamInput, , Values(i)))
        Next
        Return cmd
    End Function
End Class
