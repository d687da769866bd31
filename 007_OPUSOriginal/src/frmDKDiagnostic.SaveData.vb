' Saves the dental diagnostic form to the database inside one ADO transaction on a private
' connection built from AdoCon's connection string. SaveData builds a single DKDiagnostic INSERT
' or UPDATE from the form's checkboxes and text boxes. It then walks 32 tooth slots and, for each
' tooth number, reconciles one DKToothInfo row with that tooth's text box and surface flags. The
' Get functions turn each checkbox group into a small integer code that SaveData concatenates into
' the SQL. A new record's generated key is written back to lngID and linked to the Journal row
' lngJrID, and on any error the transaction is rolled back.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Friend Class frmDKDiagnostic
    Inherits OPUS.UI.General.frmBase

    'Variables for register data
    ''' <summary>
    ''' Saves the form in one transaction. When lngID is 0 it inserts a new DKDiagnostic, otherwise
    ''' it updates row lngID. Then it inserts, updates or deletes one DKToothInfo row per tooth.
    ''' </summary>
    Private Sub SaveData()

        ' Any runtime error below jumps to PROC_ERR, which reports it, rolls back and closes the
        ' connection, so a half-finished set of statements is not committed.
        On Error GoTo PROC_ERR

        Dim strSQL As String
        Dim tmpCon As New ADODB.Connection
        ' Captured before the insert branch overwrites lngID with the new identity, so the error
        ' handler can tell whether lngID must be reset to 0.
        Dim blnNew As Boolean = (lngID = 0)

        ' A separate connection has its own transaction scope apart from AdoCon; every statement
        ' below, including the @@Identity query, must go through tmpCon to be part of it.
        tmpCon.ConnectionString = AdoCon.ConnectionString
        tmpCon.Open()

        ' BeginTrans needs the connection already open, so it follows Open; CommitTrans or
        ' RollbackTrans must end it on every path.
        tmpCon.BeginTrans()

        ' lngID of 0 marks a diagnostic with no row yet; any other value is the DKDiagnosticID to
        ' update.
        If lngID = 0 Then   'New record INSERT

            ' The five surface flags are 0 or 1, copied from arrSurface columns 1 to 5 for the
            ' current tooth.
            Dim strTooth As String      'Toothtext
            Dim intOccl As Short        'Dummy for ToothsurfaceInfo
            Dim intDist As Short        'Dummy for ToothsurfaceInfo
            Dim intMesi As Short        'Dummy for ToothsurfaceInfo
            Dim intLing As Short        'Dummy for ToothsurfaceInfo
            Dim intViol As Short        'Dummy for ToothsurfaceInfo
            Dim intToothNo As Short     'Dummy for ToothNO

            ' lngBID and dtmDate are set only on insert; the update branch leaves them unchanged.
            lngBID = pubWID
            dtmDate = Now

            ' The column list and the values appended below must stay in the same order, 43
            ' columns in all; a new column needs its value at the matching position.
            strSQL = "INSERT INTO DKDiagnostic (BID, RID, PID, RegDate, Medical1, Medical2, Medical3, Medical4, MedicalUse, Social, Orthodontic1, Orthodontic2, Orthodontic3, Orthodontic4"
            strSQL = strSQL & ", Orthodontic5, Orthodontic6, Orthodontic7, TreatFrequency, Condition, Attitude, Communication, Area, Hygiene"
            strSQL = strSQL & ", TreatLevel, CariesActivity, Periodontic, Brace, Muscle, Pathological, ToothClean, Info, Instruction, TreatPlan, DentalPlate"
            strSQL = strSQL & ", DentalPlateUJType, DentalPlateUJAge, DentalPlateUJFunction, DentalPlateLJType, DentalPlateLJAge, DentalPlateLJFunction, Examination, Notes, Indications) VALUES ("
            ' BID, RID and PID come from pubWID, pubCID and GLBPID and are concatenated unquoted
            ' as numbers.
            strSQL = strSQL & pubWID & ","
            strSQL = strSQL & pubCID & ","
            strSQL = strSQL & GLBPID & ","
            ' RegDate is today's date plus the current time formatted as hours, minutes and
            ' seconds, handed to sqlDato to build the literal.
            strSQL = strSQL & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ","
            ' Each Get function returns a Short code from one checkbox group, so these values go
            ' into the SQL unquoted.
            strSQL = strSQL & GetMedical1() & ","
            strSQL = strSQL & GetMedical2() & ","
            strSQL = strSQL & GetMedical3() & ","
            strSQL = strSQL & GetMedical4() & ","
            strSQL = strSQL & GetMedicalUse() & ","
            strSQL = strSQL & GetSocial() & ","
            strSQL = strSQL & GetOrthodontic1() & ","
            strSQL = strSQL & GetOrthodontic2() & ","
            strSQL = strSQL & GetOrthodontic3() & ","
            strSQL = strSQL & GetOrthodontic4() & ","
            strSQL = strSQL & GetOrthodontic5() & ","
            strSQL = strSQL & GetOrthodontic6() & ","
            strSQL = strSQL & GetOrthodontic7() & ","
            strSQL = strSQL & GetTreatFrequency() & ","
            strSQL = strSQL & GetCondition() & ","
            strSQL = strSQL & GetAttitude() & ","
            strSQL = strSQL & GetCommunication() & ","
            strSQL = strSQL & GetArea() & ","
            strSQL = strSQL & GetHygiene() & ","
            strSQL = strSQL & GetTreatLevel() & ","
            strSQL = strSQL & GetCaries() & ","
            strSQL = strSQL & GetParod() & ","
            strSQL = strSQL & GetBrace() & ","
            strSQL = strSQL & GetMuscle() & ","
            strSQL = strSQL & GetPathological() & ","
            strSQL = strSQL & GetToothClean() & ","
            strSQL = strSQL & GetInfo() & ","
            strSQL = strSQL & GetInstruction() & ","
            strSQL = strSQL & GetTreatPlan() & ","
            strSQL = strSQL & GetDentalPlate()

            ' The six txtProtes boxes map in index order to DentalPlateUJType, UJAge, UJFunction,
            ' LJType, LJAge and LJFunction; an empty box stores Null instead of an empty string,
            ' and other text goes through SQLFix and is wrapped in single quotes.
            If txtProtes(0).Text = "" Then
                strSQL = strSQL & ", Null"
            Else
                strSQL = strSQL & ", '" & SQLFix(txtProtes(0).Text) & "'"
            End If
            If txtProtes(1).Text = "" Then
                strSQL = strSQL & ", Null"
            Else
                strSQL = strSQL & ", '" & SQLFix(txtProtes(1).Text) & "'"
            End If
            If txtProtes(2).Text = "" Then
                strSQL = strSQL & ", Null"
            Else
                strSQL = strSQL & ", '" & SQLFix(txtProtes(2).Text) & "'"
            End If
            If txtProtes(3).Text = "" Then
                strSQL = strSQL & ", Null"
            Else
                strSQL = strSQL & ", '" & SQLFix(txtProtes(3).Text) & "'"
            End If
            If txtProtes(4).Text = "" Then
                strSQL = strSQL & ", Null"
            Else
                strSQL = strSQL & ", '" & SQLFix(txtProtes(4).Text) & "'"
            End If
            If txtProtes(5).Text = "" Then
                strSQL = strSQL & ", Null"
            Else
                strSQL = strSQL & ", '" & SQLFix(txtProtes(5).Text) & "'"
            End If

            ' txtUS, txtNotes and txtIndic fill Examination, Notes and Indications with the same
            ' empty-to-Null rule.
            If txtUS.Text = "" Then
                strSQL = strSQL & ", Null"
            Else
                strSQL = strSQL & ", '" & SQLFix(txtUS.Text) & "'"
            End If
            If txtNotes.Text = "" Then
                strSQL = strSQL & ", Null"
            Else
                strSQL = strSQL & ", '" & SQLFix(txtNotes.Text) & "'"
            End If
            ' The last value also closes the VALUES parenthesis, in both branches.
            If txtIndic.Text = "" Then
                strSQL = strSQL & ", Null)"
            Else
                strSQL = strSQL & ", '" & SQLFix(txtIndic.Text) & "')"
            End If

            ' Must run before the @@Identity read below, which depends on this being the latest
            ' identity-generating insert on tmpCon.
            tmpCon.Execute(strSQL)

            ' Read on tmpCon, the same connection and transaction that ran the insert, so it
            ' yields the key of the DKDiagnostic row just created; lngID now serves the tooth
            ' rows, the Journal link and later saves, which will take the update branch.
            lngID = sqlGet("Select @@Identity", False, tmpCon)

            ' Tooth numbering starts at 11; the Select Case at the end of the loop advances it so
            ' slots 0 to 31 visit 11 to 18, 21 to 28, 48 down to 41, then 38 down to 31.
            intToothNo = 11

            'Insert ToothInfo
            For x As Short = 0 To 31

                ' txtTooth(x) must be laid out in that same order, since slot x and intToothNo are
                ' paired only by their step count.
                strTooth = CType(txtTooth(x), System.Windows.Forms.TextBox).Text

                ' arrSurface is indexed by the tooth number itself, not by x, so its first
                ' dimension must reach at least 48.
                If arrSurface(intToothNo, 1) = True Then intDist = 1 Else intDist = 0
                If arrSurface(intToothNo, 2) = True Then intMesi = 1 Else intMesi = 0
                If arrSurface(intToothNo, 3) = True Then intOccl = 1 Else intOccl = 0
                If arrSurface(intToothNo, 4) = True Then intLing = 1 Else intLing = 0
                If arrSurface(intToothNo, 5) = True Then intViol = 1 Else intViol = 0

                ' A row is written only when the tooth has text or at least one surface set; a
                ' tooth with nothing recorded gets no DKToothInfo row.
                If strTooth <> "" Or intDist <> 0 Or intMesi <> 0 Or intOccl <> 0 Or intLing <> 0 Or intViol <> 0 Then
                    tmpCon.Execute(InsertDKToothInfo(lngID, intToothNo, intDist, intMesi, intOccl, intLing, intViol, strTooth))
                End If

                ' Trace: 17 falls in 11 To 17 and becomes 18; 18 jumps to 21; 28 jumps to 48; 42
                ' becomes 41; 41 jumps to 38; 32 becomes 31. The values 18, 28 and 41 lie outside
                ' every range, so they carry the jumps between groups. After slot 31 the number is
                ' 31, which matches no case, but the loop has ended.
                Select Case intToothNo
                    Case 18
                        intToothNo = 21
                    Case 28
                        intToothNo = 48
                    Case 41
                        intToothNo = 38
                    Case 42 To 48, 32 To 38
                        intToothNo = intToothNo - 1
                    Case 11 To 17, 21 To 27
                        intToothNo = intToothNo + 1
                End Select
            Next

            'Update Journal with DKID (so that in can be retrieved from Journal-viewpoint)
            strSQL = "UPDATE Journal SET RefTBID = " & lngID & " WHERE ID = " & lngJrID

            ' RefTBID on Journal row lngJrID gets the new diagnostic's ID inside the same
            ' transaction, so the link and the diagnostic commit or roll back together.
            tmpCon.Execute(strSQL)

        Else   'Changed Record Update

            Dim strTooth As String      'Toothtext
            Dim intOccl As Short        'Dummy for ToothsurfaceInfo
            Dim intDist As Short        'Dummy for ToothsurfaceInfo
            Dim intMesi As Short        'Dummy for ToothsurfaceInfo
            Dim intLing As Short        'Dummy for ToothsurfaceInfo
            Dim intViol As Short        'Dummy for ToothsurfaceInfo
            Dim intToothNo As Short     'Dummy for ToothNO
            ' tblCreate means the form has data for the tooth and tblUpdate means a DKToothInfo
            ' row for it already exists; together they choose delete, update or insert below.
            Dim tblCreate As Boolean
            Dim tblUpdate As Boolean
            Dim rstToothInfo As ADODB.Recordset

            ' Every column is rewritten except BID, RID, PID and RegDate, which keep the values
            ' set on insert.
            strSQL = "UPDATE DKDiagnostic SET "
            strSQL = strSQL & "Medical1 = " & GetMedical1() & ", "
            strSQL = strSQL & "Medical2 = " & GetMedical2() & ", "
            strSQL = strSQL & "Medical3 = " & GetMedical3() & ", "
            strSQL = strSQL & "Medical4 = " & GetMedical4() & ", "
            strSQL = strSQL & "MedicalUse = " & GetMedicalUse() & ""
            strSQL = strSQL & ", Social = " & GetSocial() & ""
            strSQL = strSQL & ", Orthodontic1 = " & GetOrthodontic1() & ""
            strSQL = strSQL & ", Orthodontic2 = " & GetOrthodontic2() & ""
            strSQL = strSQL & ", Orthodontic3 = " & GetOrthodontic3() & ""
            strSQL = strSQL & ", Orthodontic4 = " & GetOrthodontic4() & ""
            strSQL = strSQL & ", Orthodontic5 = " & GetOrthodontic5() & ""
            strSQL = strSQL & ", Orthodontic6 = " & GetOrthodontic6() & ""
            strSQL = strSQL & ", Orthodontic7 = " & GetOrthodontic7() & ""
            strSQL = strSQL & ", TreatFrequency = " & GetTreatFrequency() & ""
            strSQL = strSQL & ", Condition = " & GetCondition() & ""
            strSQL = strSQL & ", Attitude = " & GetAttitude() & ""
            strSQL = strSQL & ", Communication = " & GetCommunication() & ""
            strSQL = strSQL & ", Area = " & GetArea() & ""
            strSQL = strSQL & ", Hygiene = " & GetHygiene() & ""
            strSQL = strSQL & ", TreatLevel = " & GetTreatLevel() & ""
            strSQL = strSQL & ", CariesActivity = " & GetCaries() & ""
            strSQL = strSQL & ", Periodontic = " & GetParod() & ""
            strSQL = strSQL & ", Brace = " & GetBrace() & ""
            strSQL = strSQL & ", Muscle = " & GetMuscle() & ""
            strSQL = strSQL & ", Pathological = " & GetPathological() & ""
            strSQL = strSQL & ", ToothClean = " & GetToothClean() & ""
            strSQL = strSQL & ", Info = " & GetInfo() & ""
            strSQL = strSQL & ", Instruction = " & GetInstruction() & ""
            strSQL = strSQL & ", TreatPlan = " & GetTreatPlan() & ""
            ' Text columns follow the same empty-to-Null rule as the insert.
            strSQL = strSQL & ", DentalPlate = " & GetDentalPlate()

            If txtProtes(0).Text = "" Then
                strSQL = strSQL & ", DentalPlateUJType = Null"
            Else
                strSQL = strSQL & ", DentalPlateUJType = '" & SQLFix(txtProtes(0).Text) & "'"
            End If
            If txtProtes(1).Text = "" Then
                strSQL = strSQL & ", DentalPlateUJAge = Null"
            Else
                strSQL = strSQL & ", DentalPlateUJAge = '" & SQLFix(txtProtes(1).Text) & "'"
            End If
            If txtProtes(2).Text = "" Then
                strSQL = strSQL & ", DentalPlateUJFunction = Null"
            Else
                strSQL = strSQL & ", DentalPlateUJFunction = '" & SQLFix(txtProtes(2).Text) & "'"
            End If
            If txtProtes(3).Text = "" Then
                strSQL = strSQL & ", DentalPlateLJType = Null"
            Else
                strSQL = strSQL & ", DentalPlateLJType = '" & SQLFix(txtProtes(3).Text) & "'"
            End If
            If txtProtes(4).Text = "" Then
                strSQL = strSQL & ", DentalPlateLJAge = Null"
            Else
                strSQL = strSQL & ", DentalPlateLJAge = '" & SQLFix(txtProtes(4).Text) & "'"
            End If
            If txtProtes(5).Text = "" Then
                strSQL = strSQL & ", DentalPlateLJFunction = Null"
            Else
                strSQL = strSQL & ", DentalPlateLJFunction = '" & SQLFix(txtProtes(5).Text) & "'"
            End If

            If txtUS.Text = "" Then
                strSQL = strSQL & ", Examination = Null"
            Else
                strSQL = strSQL & ", Examination = '" & SQLFix(txtUS.Text) & "'"
            End If
            If txtNotes.Text = "" Then
                strSQL = strSQL & ", Notes = Null"
            Else
                strSQL = strSQL & ", Notes = '" & SQLFix(txtNotes.Text) & "'"
            End If
            If txtIndic.Text = "" Then
                strSQL = strSQL & ", Indications = Null"
            Else
                strSQL = strSQL & ", Indications =  '" & SQLFix(txtIndic.Text) & "'"
            End If

            ' Limits the update to the loaded diagnostic; if no row has that ID the statement
            ' changes nothing and raises no error.
            strSQL = strSQL & " WHERE DKDiagnosticID = " & lngID

            tmpCon.Execute(strSQL)

            'Create/update ToothInfo
            rstToothInfo = New ADODB.Recordset
            ' All existing tooth rows for this diagnostic are loaded once into a keyset cursor and
            ' searched per tooth with Find instead of querying the database 32 times.
            rstToothInfo.Open("SELECT * FROM DKToothInfo WHERE DKDiagnostic_ID = " & lngID, tmpCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' Same numbering and slot order as the insert branch.
            intToothNo = 11

            'Insert ToothInfo
            For x As Short = 0 To 31

                strTooth = CType(txtTooth(x), System.Windows.Forms.TextBox).Text

                If arrSurface(intToothNo, 1) = True Then intDist = 1 Else intDist = 0
                If arrSurface(intToothNo, 2) = True Then intMesi = 1 Else intMesi = 0
                If arrSurface(intToothNo, 3) = True Then intOccl = 1 Else intOccl = 0
                If arrSurface(intToothNo, 4) = True Then intLing = 1 Else intLing = 0
                If arrSurface(intToothNo, 5) = True Then intViol = 1 Else intViol = 0


                If strTooth <> "" Or intDist <> 0 Or intMesi <> 0 Or intOccl <> 0 Or intLing <> 0 Or intViol <> 0 Then
                    tblCreate = True
                Else
                    tblCreate = False
                End If

                ' Find searches forward from the current row, so MoveFirst resets the position for
                ' each tooth; both are skipped on an empty recordset, where MoveFirst would raise
                ' an error. Find leaves the cursor at EOF when no row matches.
                If Not (rstToothInfo.EOF And rstToothInfo.BOF) Then
                    rstToothInfo.MoveFirst()
                    rstToothInfo.Find("Tooth=" & intToothNo)
                End If

                ' With an empty recordset EOF is already true, so every tooth counts as having no
                ' existing row.
                If Not rstToothInfo.EOF Then
                    tblUpdate = True
                Else
                    tblUpdate = False
                End If

                ' Row exists and form empty deletes it; row exists and form has data updates it;
                ' no row and data inserts one; no row and no data does nothing.
                If tblUpdate = True And tblCreate = False Then  'Delete

                    ' The row is removed by its own key read from the found record through
                    ' IkkeNullTall, with a statement on tmpCon instead of through the recordset.
                    strSQL = "DELETE FROM DKToothInfo WHERE DKToothInfoID = " & IkkeNullTall(rstToothInfo.Fields("DKToothInfoID"))
                    tmpCon.Execute(strSQL)

                ElseIf tblUpdate = True And tblCreate = True Then  'Update

                    strSQL = "UPDATE DKToothInfo SET "

                    ' The update stores Null for a cleared surface and 1 for a set one, while the
                    ' insert path hands 0 flags to InsertDKToothInfo.
                    If intDist = 0 Then
                        strSQL = strSQL & "Surface1 = Null"
                    Else
                        strSQL = strSQL & "Surface1 = " & intDist
                    End If
                    If intMesi = 0 Then
                        strSQL = strSQL & ", Surface2 = Null"
                    Else
                        strSQL = strSQL & ",Surface2 = " & intMesi
                    End If
                    If intOccl = 0 Then
                        strSQL = strSQL & ", Surface3 = Null"
                    Else
                        strSQL = strSQL & ", Surface3 = " & intOccl
                    End If
                    If intLing = 0 Then
                        strSQL = strSQL & ", Surface4 = Null"
                    Else
                        strSQL = strSQL & ", Surface4 = " & intLing
                    End If
                    If intViol = 0 Then
                        strSQL = strSQL & ", Surface5 = Null"
                    Else
                        strSQL = strSQL & ", Surface5 = " & intViol
                    End If

                    ' Empty tooth text is stored as Null, otherwise passed through SQLFix and
                    ' quoted.
                    If strTooth = "" Then
                        strSQL = strSQL & ", ToothText = Null"
                    Else
                        strSQL = strSQL & ", ToothText = '" & SQLFix(strTooth) & "'"
                    End If

                    ' Targets only the single tooth row that Find located.
                    strSQL = strSQL & " WHERE DKToothInfoID = " & IkkeNullTall(rstToothInfo.Fields("DKToothInfoID"))

                    tmpCon.Execute(strSQL)

                ElseIf tblCreate = True And tblUpdate = False Then  'Insert

                    ' Same call as the insert branch, keyed to the existing diagnostic ID.
                    tmpCon.Execute(InsertDKToothInfo(lngID, intToothNo, intDist, intMesi, intOccl, intLing, intViol, strTooth))

                End If

                ' Must match the advance in the insert branch; both copies change together to keep
                ' txtTooth slots and tooth numbers paired.
                Select Case intToothNo
                    Case 18
                        intToothNo = 21
                    Case 28
                        intToothNo = 48
                    Case 41
                        intToothNo = 38
                    Case 42 To 48, 32 To 38
                        intToothNo = intToothNo - 1
                    Case 11 To 17, 21 To 27
                        intToothNo = intToothNo + 1
                End Select

            Next

            ' The recordset is closed before the commit; the error path does not close it.
            rstToothInfo.Close()
            rstToothInfo = Nothing

        End If


        ' Reached only when every statement succeeded; the diagnostic, its tooth rows and, for new
        ' records, the Journal link become visible together.
        tmpCon.CommitTrans()

        tmpCon.Close()
        tmpCon = Nothing

        Exit Sub
PROC_ERR:
        ' The message carries the VB error number, its description, and the form and method name.
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & vbCrLf & "frmDKDiagnostic: SaveData")
        ' Errors are ignored from here, so a failing rollback or close, such as when Open failed
        ' before BeginTrans, cannot re-enter the handler.
        On Error Resume Next

        tmpCon.RollbackTrans()
        ' lngID may already hold the identity of the rolled-back insert; resetting it to 0 makes
        ' the next save insert again instead of updating a row that no longer exists.
        If blnNew Then lngID = 0

        tmpCon.Close()
        tmpCon = Nothing
    End Sub

    ''' <summary>
    ''' Returns 1 when chkMed(0) is checked or indeterminate, since CBool of any nonzero CheckState
    ''' is True, and 0 otherwise; GetMedical2 to GetMedical4 do the same for chkMed(1) to chkMed(3).
    ''' On Error Resume Next keeps a failure here from reaching SaveData's handler.
    ''' </summary>
    Private Function GetMedical1() As Short

        On Error Resume Next

        ' Select Case True runs only the first Case whose expression is True.
        Select Case True
            Case CBool(chkMed(0).CheckState)
                GetMedical1 = 1

            Case Else
                GetMedical1 = 0

        End Select

    End Function

    Private Function GetMedical2() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkMed(1).CheckState)
                GetMedical2 = 1

            Case Else
                GetMedical2 = 0

        End Select

    End Function

    Private Function GetMedical3() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkMed(2).CheckState)
                GetMedical3 = 1

            Case Else
                GetMedical3 = 0

        End Select

    End Function

    Private Function GetMedical4() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkMed(3).CheckState)
                GetMedical4 = 1

            Case Else
                GetMedical4 = 0

        End Select

    End Function

    ''' <summary>
    ''' Returns the 1-based position of the first checked box in chkMedUse, 0 when none is. Example:
    ''' with boxes 1 and 2 checked and box 0 clear, the result is 2, because Select Case stops at
    ''' the first True case and a later box never overrides an earlier one.
    ''' </summary>
    Private Function GetMedicalUse() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkMedUse(0).CheckState)
                GetMedicalUse = 1

            Case CBool(chkMedUse(1).CheckState)
                GetMedicalUse = 2

            Case CBool(chkMedUse(2).CheckState)
                GetMedicalUse = 3

            Case Else
                GetMedicalUse = 0

        End Select

    End Function

    ''' <summary>
    ''' Same first-checked rule over chkSoc(0) to chkSoc(2), giving 0 to 3.
    ''' </summary>
    Private Function GetSocial() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkSoc(0).CheckState)
                GetSocial = 1

            Case CBool(chkSoc(1).CheckState)
                GetSocial = 2

            Case CBool(chkSoc(2).CheckState)
                GetSocial = 3

            Case Else
                GetSocial = 0

        End Select

    End Function

    ''' <summary>
    ''' chkOdont(0) to chkOdont(6) feed GetOrthodontic1 to GetOrthodontic7, each returning 1 for a
    ''' nonzero CheckState and 0 otherwise.
    ''' </summary>
    Private Function GetOrthodontic1() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkOdont(0).CheckState)
                GetOrthodontic1 = 1

            Case Else
                GetOrthodontic1 = 0

        End Select

    End Function

    Private Function GetOrthodontic2() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkOdont(1).CheckState)
                GetOrthodontic2 = 1

            Case Else
                GetOrthodontic2 = 0

        End Select

    End Function

    Private Function GetOrthodontic3() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkOdont(2).CheckState)
                GetOrthodontic3 = 1

            Case Else
                GetOrthodontic3 = 0

        End Select

    End Function

    Private Function GetOrthodontic4() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkOdont(3).CheckState)
                GetOrthodontic4 = 1

            Case Else
                GetOrthodontic4 = 0

        End Select

    End Function

    Private Function GetOrthodontic5() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkOdont(4).CheckState)
                GetOrthodontic5 = 1

            Case Else
                GetOrthodontic5 = 0

        End Select

    End Function

    Private Function GetOrthodontic6() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkOdont(5).CheckState)
                GetOrthodontic6 = 1

            Case Else
                GetOrthodontic6 = 0

        End Select

    End Function

    Private Function GetOrthodontic7() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkOdont(6).CheckState)
                GetOrthodontic7 = 1

            Case Else
                GetOrthodontic7 = 0

        End Select

    End Function

    ''' <summary>
    ''' First checked box among chkTreat(0) to chkTreat(2) gives 1 to 3, none gives 0.
    ''' </summary>
    Private Function GetTreatFrequency() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkTreat(0).CheckState)
                GetTreatFrequency = 1

            Case CBool(chkTreat(1).CheckState)
                GetTreatFrequency = 2

            Case CBool(chkTreat(2).CheckState)
                GetTreatFrequency = 3

            Case Else
                GetTreatFrequency = 0

        End Select

    End Function

    ''' <summary>
    ''' Only two boxes take part here, so the code ranges from 0 to 2.
    ''' </summary>
    Private Function GetCondition() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkGenCond(0).CheckState)
                GetCondition = 1

            Case CBool(chkGenCond(1).CheckState)
                GetCondition = 2

            Case Else
                GetCondition = 0

        End Select

    End Function

    ''' <summary>
    ''' Four boxes take part, so the code ranges from 0 to 4; with boxes 2 and 3 both checked the
    ''' result is 3.
    ''' </summary>
    Private Function GetAttitude() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkAttitude(0).CheckState)
                GetAttitude = 1

            Case CBool(chkAttitude(1).CheckState)
                GetAttitude = 2

            Case CBool(chkAttitude(2).CheckState)
                GetAttitude = 3

            Case CBool(chkAttitude(3).CheckState)
                GetAttitude = 4

            Case Else
                GetAttitude = 0

        End Select

    End Function

    ''' <summary>
    ''' First checked box among chkCommunic(0) to chkCommunic(2) gives 1 to 3, none gives 0.
    ''' </summary>
    Private Function GetCommunication() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkCommunic(0).CheckState)
                GetCommunication = 1

            Case CBool(chkCommunic(1).CheckState)
                GetCommunication = 2

            Case CBool(chkCommunic(2).CheckState)
                GetCommunication = 3

            Case Else
                GetCommunication = 0

        End Select

    End Function

    ''' <summary>
    ''' Same rule over chkArea(0) to chkArea(2), giving 0 to 3.
    ''' </summary>
    Private Function GetArea() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkArea(0).CheckState)
                GetArea = 1

            Case CBool(chkArea(1).CheckState)
                GetArea = 2

            Case CBool(chkArea(2).CheckState)
                GetArea = 3

            Case Else
                GetArea = 0

        End Select

    End Function

    ''' <summary>
    ''' Same rule over chkHygiene(0) to chkHygiene(2), giving 0 to 3; the result goes into the
    ''' Hygiene column.
    ''' </summary>
    Private Function GetHygiene() As Short

        On Error Resume Next

        Select Case True
            Case CBool(chkHygiene(0).CheckState)
                GetHygiene = 1

            Case CBool(chkHygiene(1).CheckState)
                GetHygiene = 2

            Case CBool(chkHygiene(2).CheckState)
                GetHygiene = 3

            Case Else
                GetHygiene = 0

        End Select

    End Function

End Class
