' Builds lists of a customer's periodontal examinations and loads examination data into the
' class's collection. Each GetIDDateEmployeeID* function reads one recordset from objDB and copies
' it into a ByRef two-dimensional array with three columns: examination ID, date and employee ID.
' When editing is allowed and no examination is dated today, the functions prepend a placeholder
' row for a new examination. They return 1 or 2 to report whether a requested examination was
' found. GetData and GetDataCanceled clear mCol and then fill it through CreateNewParod,
' GetRecordSetByPerioID or GetRecordSetByCustomerID, using either the normal or the canceled
' condition type.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic

Partial Public Class BPerios
    Implements System.Collections.IEnumerable


    ''' <summary>
    ''' Lists the customer's examinations from Get_ID_Date_EmployeeID into varPerioIDDateArray, with
    ''' rows (PeriodontalExID, date, Employee_ID). With bOnlyShow False a placeholder row with ID
    ''' "-1", today's date and lngEmployeeID may be added first. Returns 1 when lngPerioID is 0 and
    ''' rows exist, or when a row's PeriodontalExID equals lngPerioID. Returns 2 otherwise. Any
    ''' nonzero lngPerioID, including the default -1, is compared literally against the row IDs.
    ''' iArrayPointer is a Short, so the loop can index at most 32767 rows.
    ''' </summary>
    Public Function GetIDDateEmployeeID2(ByRef varPerioIDDateArray(,) As Object, ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal bOnlyShow As Boolean, Optional ByVal lngPerioID As Integer = -1) As Integer
        Dim objRs As ADODB.Recordset
        Dim iArrayPointer As Short
        Dim bFoundIt As Boolean

        ' Any runtime error jumps to the handler at the end, which closes the recordset and
        ' reports through ClassError. The return value is then whatever was assigned before the
        ' failure, or 0 if nothing was.
        On Error GoTo ERROR_Renamed
        ' lngPerioID = -1 = returns all patients last  lngPerioID = 0 = Returns all patients
        ' = 1 records found
        ' = 2 records not found

        objRs = objDB.Get_ID_Date_EmployeeID(lngCustomerID)
        ' Har pasient ingen framinnelser kan vi opprette en fra dagens dato og relatere den til
        ' den dentist pasienten velger fra fremmøte.
        If bOnlyShow = False Then
            ' Only the first row's PDate is tested, so whether a placeholder is added depends on
            ' the order in which Get_ID_Date_EmployeeID returns rows. If a today-dated row is not
            ' first, a placeholder is added anyway.
            If objRs.EOF = False Then
                ' Hvis vi har en gammel, dvs ikke dagens dato må vi opprette en ny fremmøte.
                If ifDateNull(objRs.Fields("PDate").Value) <> VB.Today Then

                    ' ReDim takes an upper bound, so RecordCount as the bound gives RecordCount +
                    ' 1 rows. For example, with 3 records whose first date is not today, indices
                    ' run from 0 to 3: row 0 is the placeholder and the records fill rows 1 to 3.
                    ' This needs the recordset to report its true RecordCount.
                    ReDim varPerioIDDateArray(objRs.RecordCount, 2)
                    varPerioIDDateArray(0, 0) = "-1"
                    varPerioIDDateArray(0, 1) = VB6.Format(VB.Today, "Short date")
                    varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                    iArrayPointer = 1
                Else
                    ' An examination dated today already exists, so no placeholder is added and
                    ' the records fill indices 0 to RecordCount - 1 exactly.
                    ReDim varPerioIDDateArray(objRs.RecordCount - 1, 2)
                    iArrayPointer = 0
                End If
                While objRs.EOF = False
                    ' bFoundIt is never reset inside the loop, so one matching row anywhere is
                    ' enough. When lngPerioID is 0, any row sets it.
                    If lngPerioID <> 0 Then
                        If objRs.Fields("PeriodontalExID").Value = lngPerioID Then
                            ' Denne går til en konkret fremmøte og er den siste.
                            bFoundIt = True
                        End If
                    Else
                        bFoundIt = True
                    End If

                    ' Every row is copied whether or not it matches. lngPerioID only affects the
                    ' return code, never which rows appear in the array.
                    varPerioIDDateArray(iArrayPointer, 0) = objRs.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(iArrayPointer, 1) = ifDateNull(objRs.Fields("PDate").Value)
                    varPerioIDDateArray(iArrayPointer, 2) = objRs.Fields("Employee_ID").Value
                    iArrayPointer = iArrayPointer + 1
                    objRs.MoveNext()
                End While
                ' 1 means the wanted examination (or any examination, when lngPerioID is 0) is in
                ' the list. 2 means it is not.
                If bFoundIt Then
                    GetIDDateEmployeeID2 = 1
                Else
                    GetIDDateEmployeeID2 = 2
                End If
            Else
                ' Vi registrerer en ny fremmøte

                ReDim varPerioIDDateArray(0, 2)
                ' No examinations exist, so the array holds only the placeholder row for a new
                ' examination. The result is 1 even though nothing was read and lngPerioID was
                ' never checked. The placeholder's ID and employee ID are strings, and its date is
                ' a "Short date" string, while record rows hold field values and the ifDateNull
                ' result.
                varPerioIDDateArray(0, 0) = "-1"
                varPerioIDDateArray(0, 1) = VB6.Format(VB.Today, "Short date")
                varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                GetIDDateEmployeeID2 = 1
            End If
        Else
            ' Vi trenger ikke å lage en ny fremmøte = onlyshow = true
            If objRs.EOF = False Then

                ' Show-only mode never adds a placeholder. The array is sized to exactly
                ' RecordCount rows, starting at index 0.
                ReDim varPerioIDDateArray(objRs.RecordCount - 1, 2)
                iArrayPointer = 0
                While objRs.EOF = False
                    If lngPerioID <> 0 Then
                        If objRs.Fields("PeriodontalExID").Value = lngPerioID Then
                            ' Denne går til en konkret fremmøte og er den siste.
                            bFoundIt = True
                        End If
                    Else
                        bFoundIt = True
                    End If

                    varPerioIDDateArray(iArrayPointer, 0) = objRs.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(iArrayPointer, 1) = ifDateNull(objRs.Fields("PDate").Value)
                    varPerioIDDateArray(iArrayPointer, 2) = objRs.Fields("Employee_ID").Value
                    iArrayPointer = iArrayPointer + 1
                    objRs.MoveNext()
                End While
                If bFoundIt Then
                    GetIDDateEmployeeID2 = 1
                Else
                    GetIDDateEmployeeID2 = 2
                End If
            Else
                ' With no rows in show-only mode, the array is not reassigned, so the caller's
                ' array keeps whatever it held before the call.
                GetIDDateEmployeeID2 = 2
            End If
        End If

        ' The recordset is closed on the normal path before exiting, so the error handler below
        ' runs only when an error occurred.
        objRs.Close()
        objRs = Nothing
        Exit Function

ERROR_Renamed:
        ' objRs may be Nothing if the query itself failed, and it may already be closed if the
        ' failure happened after Close. The State check avoids closing a closed recordset twice.
        If objRs IsNot Nothing AndAlso objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRs.Close()
        End If
        objRs = Nothing
        Call ClassError("BPerio2.Perios", "GetIDDateEmployeeID2", Err)

    End Function
    ''' <summary>
    ''' Same flow and return codes as GetIDDateEmployeeID2, with three differences. The array is
    ''' replaced by ReDeclareStringArray results instead of ReDim. lngPerioID defaults to 0, meaning
    ''' any row counts as found. In show-only mode, -1 also counts as match-all.
    ''' </summary>
    Public Function GetIDDateEmployeeID3(ByRef varPerioIDDateArray(,) As Object, ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal bOnlyShow As Boolean, Optional ByVal lngPerioID As Integer = 0) As Integer
        Dim objRs As ADODB.Recordset
        Dim iArrayPointer As Short
        Dim bFoundIt As Boolean

        On Error GoTo ERROR_Renamed
        ' lngPerioID = -1 = returns all patients last  lngPerioID = 0 = Returns all patients
        ' = 1 records found
        ' = 2 records not found

        objRs = objDB.Get_ID_Date_EmployeeID(lngCustomerID)
        ' Har pasient ingen framinnelser kan vi opprette en fra dagens dato og relatere den til
        ' den dentist pasienten velger fra fremmøte.
        If bOnlyShow = False Then
            If objRs.EOF = False Then
                ' Hvis vi har en gammel, dvs ikke dagens dato må vi opprette en ny fremmøte.
                If ifDateNull(objRs.Fields("PDate").Value) <> VB.Today Then

                    ' ReDeclareStringArray receives the same upper bounds that
                    ' GetIDDateEmployeeID2 passes to ReDim: RecordCount rows plus one for the
                    ' placeholder, by 2 for the last column index.
                    varPerioIDDateArray = ReDeclareStringArray(objRs.RecordCount, 2)
                    varPerioIDDateArray(0, 0) = "-1"
                    varPerioIDDateArray(0, 1) = VB6.Format(VB.Today, "Short date")
                    varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                    iArrayPointer = 1
                Else
                    varPerioIDDateArray = ReDeclareStringArray(objRs.RecordCount - 1, 2)
                    iArrayPointer = 0
                End If
                While objRs.EOF = False
                    ' In this editing branch a lngPerioID of -1 is still compared literally
                    ' against PeriodontalExID. Only the show-only loop below treats -1 as
                    ' match-all.
                    If lngPerioID <> 0 Then
                        If objRs.Fields("PeriodontalExID").Value = lngPerioID Then
                            ' Denne går til en konkret fremmøte og er den siste.
                            bFoundIt = True
                        End If
                    Else
                        bFoundIt = True
                    End If

                    varPerioIDDateArray(iArrayPointer, 0) = objRs.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(iArrayPointer, 1) = ifDateNull(objRs.Fields("PDate").Value)
                    varPerioIDDateArray(iArrayPointer, 2) = objRs.Fields("Employee_ID").Value
                    iArrayPointer = iArrayPointer + 1
                    objRs.MoveNext()
                End While
                If bFoundIt Then
                    GetIDDateEmployeeID3 = 1
                Else
                    GetIDDateEmployeeID3 = 2
                End If
            Else
                ' Vi registrerer en ny fremmøte

                varPerioIDDateArray = ReDeclareStringArray(0, 2)
                varPerioIDDateArray(0, 0) = "-1"
                varPerioIDDateArray(0, 1) = VB6.Format(VB.Today, "Short date")
                varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                GetIDDateEmployeeID3 = 1
            End If
        Else
            ' Vi trenger ikke å lage en ny fremmøte = onlyshow = true
            If objRs.EOF = False Then

                varPerioIDDateArray = ReDeclareStringArray(objRs.RecordCount - 1, 2)
                iArrayPointer = 0
                While objRs.EOF = False
                    ' Here -1 and 0 both mark every row as found, so only a positive ID can
                    ' produce a return of 2 when rows exist.
                    If lngPerioID = -1 Then
                        ' Velger alle
                        bFoundIt = True
                    ElseIf lngPerioID <> 0 Then
                        If objRs.Fields("PeriodontalExID").Value = lngPerioID Then
                            ' Denne går til en konkret fremmøte og er den siste.
                            bFoundIt = True
                        End If
                    Else
                        bFoundIt = True
                    End If

                    varPerioIDDateArray(iArrayPointer, 0) = objRs.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(iArrayPointer, 1) = ifDateNull(objRs.Fields("PDate").Value)
                    varPerioIDDateArray(iArrayPointer, 2) = objRs.Fields("Employee_ID").Value
                    iArrayPointer = iArrayPointer + 1
                    objRs.MoveNext()
                End While
                If bFoundIt Then
                    GetIDDateEmployeeID3 = 1
                Else
                    GetIDDateEmployeeID3 = 2
                End If
            Else
                GetIDDateEmployeeID3 = 2
            End If
        End If

        objRs.Close()
        objRs = Nothing
        Exit Function

ERROR_Renamed:
        If objRs IsNot Nothing AndAlso objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRs.Close()
        End If
        objRs = Nothing
        Call ClassError("BPerio2.Perios", "GetIDDateEmployeeID3", Err)

    End Function
    ''' <summary>
    ''' Same array layout and placeholder rule as GetIDDateEmployeeID2, but it reads from
    ''' Get_ID_Date_EmployeeIDCanceled and has no lngPerioID filter. It returns 1 whenever the array
    ''' was filled, and 2 only in show-only mode with no rows.
    ''' </summary>
    Public Function GetIDDateEmployeeIDCanceled(ByRef varPerioIDDateArray(,) As Object, ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal bOnlyShow As Boolean) As Integer
        Dim objRs As ADODB.Recordset
        Dim iArrayPointer As Short

        On Error GoTo ERROR_Renamed
        ' lngPerioID = -1 = returns all patients last  lngPerioID = 0 = Returns all patients
        ' = 1 records found
        ' = 2 records not found

        objRs = objDB.Get_ID_Date_EmployeeIDCanceled(lngCustomerID)
        ' Har pasient ingen framinnelser kan vi opprette en fra dagens dato og relatere den til
        ' den dentist pasienten velger fra fremmøte.
        If bOnlyShow = False Then
            If objRs.EOF = False Then
                ' Hvis vi har en gammel, dvs ikke dagens dato må vi opprette en ny fremmøte.
                If ifDateNull(objRs.Fields("PDate").Value) <> VB.Today Then

                    ReDim varPerioIDDateArray(objRs.RecordCount, 2)
                    varPerioIDDateArray(0, 0) = "-1"
                    varPerioIDDateArray(0, 1) = VB6.Format(VB.Today, "Short date")
                    varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                    iArrayPointer = 1
                Else
                    ReDim varPerioIDDateArray(objRs.RecordCount - 1, 2)
                    iArrayPointer = 0
                End If
                ' No matching is done in this loop, so every returned row is copied and none
                ' affects the return code.
                While objRs.EOF = False
                    varPerioIDDateArray(iArrayPointer, 0) = objRs.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(iArrayPointer, 1) = ifDateNull(objRs.Fields("PDate").Value)
                    varPerioIDDateArray(iArrayPointer, 2) = objRs.Fields("Employee_ID").Value
                    iArrayPointer = iArrayPointer + 1
                    objRs.MoveNext()
                End While
                ' Always 1 once rows exist, whether or not a placeholder was prepended.
                GetIDDateEmployeeIDCanceled = 1
            Else
                ' Vi registrerer en ny fremmøte

                ReDim varPerioIDDateArray(0, 2)
                varPerioIDDateArray(0, 0) = "-1"
                varPerioIDDateArray(0, 1) = VB6.Format(VB.Today, "Short date")
                varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                GetIDDateEmployeeIDCanceled = 1
            End If
        Else
            ' Vi trenger ikke å lage en ny fremmøte = onlyshow = true
            If objRs.EOF = False Then

                ' Show-only mode sizes the array to exactly RecordCount rows with no placeholder.
                ReDim varPerioIDDateArray(objRs.RecordCount - 1, 2)
                iArrayPointer = 0
                While objRs.EOF = False
                    varPerioIDDateArray(iArrayPointer, 0) = objRs.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(iArrayPointer, 1) = ifDateNull(objRs.Fields("PDate").Value)
                    varPerioIDDateArray(iArrayPointer, 2) = objRs.Fields("Employee_ID").Value
                    iArrayPointer = iArrayPointer + 1
                    objRs.MoveNext()
                End While
                GetIDDateEmployeeIDCanceled = 1
            Else
                ' Like the other list functions, the caller's array is left unchanged in this
                ' case.
                GetIDDateEmployeeIDCanceled = 2
            End If
        End If

        objRs.Close()
        objRs = Nothing
        Exit Function

ERROR_Renamed:
        If objRs IsNot Nothing AndAlso objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRs.Close()
        End If
        objRs = Nothing
        Call ClassError("BPerio2.Perios", "GetIDDateEmployeeIDCanceled", Err)

    End Function

    ''' <summary>
    ''' Identical in flow, array layout and return codes to GetIDDateEmployeeID2, but it reads from
    ''' Get_ID_Date_EmployeeIDCanceled. With the default lngPerioID of -1, a 1 is returned only when
    ''' some row's PeriodontalExID is -1, or when a placeholder alone is created.
    ''' </summary>
    Public Function GetIDDateEmployeeIDCanceled2(ByRef varPerioIDDateArray(,) As Object, ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal bOnlyShow As Boolean, Optional ByVal lngPerioID As Integer = -1) As Integer
        Dim objRs As ADODB.Recordset
        Dim iArrayPointer As Short
        Dim bFoundIt As Boolean

        On Error GoTo ERROR_Renamed
        ' lngPerioID = -1 = returns all patients last  lngPerioID = 0 = Returns all patients
        ' = 1 records found
        ' = 2 records not found

        objRs = objDB.Get_ID_Date_EmployeeIDCanceled(lngCustomerID)
        ' Har pasient ingen framinnelser kan vi opprette en fra dagens dato og relatere den til
        ' den dentist pasienten velger fra fremmøte.
        If bOnlyShow = False Then
            If objRs.EOF = False Then
                ' Hvis vi har en gammel, dvs ikke dagens dato må vi opprette en ny fremmøte.
                If ifDateNull(objRs.Fields("PDate").Value) <> VB.Today Then

                    ReDim varPerioIDDateArray(objRs.RecordCount, 2)
                    varPerioIDDateArray(0, 0) = "-1"
                    varPerioIDDateArray(0, 1) = VB6.Format(VB.Today, "Short date")
                    varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                    iArrayPointer = 1
                Else
                    ReDim varPerioIDDateArray(objRs.RecordCount - 1, 2)
                    iArrayPointer = 0
                End If
                While objRs.EOF = False
                    ' As in GetIDDateEmployeeID2, only 0 means match-all here. Every other value,
                    ' including -1, is compared with PeriodontalExID.
                    If lngPerioID <> 0 Then
                        If objRs.Fields("PeriodontalExID").Value = lngPerioID Then
                            ' Denne går til en konkret fremmøte og er den siste.
                            bFoundIt = True
                        End If
                    Else
                        bFoundIt = True
                    End If

                    varPerioIDDateArray(iArrayPointer, 0) = objRs.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(iArrayPointer, 1) = ifDateNull(objRs.Fields("PDate").Value)
                    varPerioIDDateArray(iArrayPointer, 2) = objRs.Fields("Employee_ID").Value
                    iArrayPointer = iArrayPointer + 1
                    objRs.MoveNext()
                End While
                If bFoundIt Then
                    GetIDDateEmployeeIDCanceled2 = 1
                Else
                    GetIDDateEmployeeIDCanceled2 = 2
                End If
            Else
                ' Vi registrerer en ny fremmøte

                ReDim varPerioIDDateArray(0, 2)
                varPerioIDDateArray(0, 0) = "-1"
                varPerioIDDateArray(0, 1) = VB6.Format(VB.Today, "Short date")
                varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                GetIDDateEmployeeIDCanceled2 = 1
            End If
        Else
            ' Vi trenger ikke å lage en ny fremmøte = onlyshow = true
            If objRs.EOF = False Then

                ReDim varPerioIDDateArray(objRs.RecordCount - 1, 2)
                iArrayPointer = 0
                While objRs.EOF = False
                    If lngPerioID <> 0 Then
                        If objRs.Fields("PeriodontalExID").Value = lngPerioID Then
                            ' Denne går til en konkret fremmøte og er den siste.
                            bFoundIt = True
                        End If
                    Else
                        bFoundIt = True
                    End If

                    varPerioIDDateArray(iArrayPointer, 0) = objRs.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(iArrayPointer, 1) = ifDateNull(objRs.Fields("PDate").Value)
                    varPerioIDDateArray(iArrayPointer, 2) = objRs.Fields("Employee_ID").Value
                    iArrayPointer = iArrayPointer + 1
                    objRs.MoveNext()
                End While
                If bFoundIt Then
                    GetIDDateEmployeeIDCanceled2 = 1
                Else
                    GetIDDateEmployeeIDCanceled2 = 2
                End If
            Else
                GetIDDateEmployeeIDCanceled2 = 2
            End If
        End If

        objRs.Close()
        objRs = Nothing
        Exit Function

ERROR_Renamed:
        If objRs IsNot Nothing AndAlso objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRs.Close()
        End If
        objRs = Nothing
        Call ClassError("BPerio2.Perios", "GetIDDateEmployeeIDCanceled2", Err)

    End Function
    ''' <summary>
    ''' Same as GetIDDateEmployeeIDCanceled2 except that lngPerioID defaults to 0. A call that omits
    ''' it therefore returns 1 whenever rows exist.
    ''' </summary>
    Public Function GetIDDateEmployeeIDCanceled3(ByRef varPerioIDDateArray(,) As Object, ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal bOnlyShow As Boolean, Optional ByVal lngPerioID As Integer = 0) As Integer
        Dim objRs As ADODB.Recordset
        Dim iArrayPointer As Short
        Dim bFoundIt As Boolean

        On Error GoTo ERROR_Renamed
        ' lngPerioID = -1 = returns all patients last  lngPerioID = 0 = Returns all patients
        ' = 1 records found
        ' = 2 records not found

        objRs = objDB.Get_ID_Date_EmployeeIDCanceled(lngCustomerID)
        ' Har pasient ingen framinnelser kan vi opprette en fra dagens dato og relatere den til
        ' den dentist pasienten velger fra framinnelser.
        If bOnlyShow = False Then
            If objRs.EOF = False Then
                ' Hvis vi har en gammel, dvs ikke dagens dato må vi opprette en ny framiinnelser.
                If ifDateNull(objRs.Fields("PDate").Value) <> VB.Today Then

                    ReDim varPerioIDDateArray(objRs.RecordCount, 2)
                    varPerioIDDateArray(0, 0) = "-1"
                    varPerioIDDateArray(0, 1) = VB6.Format(VB.Today, "Short date")
                    varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                    iArrayPointer = 1
                Else
                    ReDim varPerioIDDateArray(objRs.RecordCount - 1, 2)
                    iArrayPointer = 0
                End If
                While objRs.EOF = False
                    ' With the default 0 this takes the Else branch for every row. A nonzero ID
                    ' sets bFoundIt only on an exact PeriodontalExID match.
                    If lngPerioID <> 0 Then
                        If objRs.Fields("PeriodontalExID").Value = lngPerioID Then
                            ' Denne går til en konkret framiinnelser og er den siste.
                            bFoundIt = True
                        End If
                    Else
                        bFoundIt = True
                    End If

                    varPerioIDDateArray(iArrayPointer, 0) = objRs.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(iArrayPointer, 1) = ifDateNull(objRs.Fields("PDate").Value)
                    varPerioIDDateArray(iArrayPointer, 2) = objRs.Fields("Employee_ID").Value
                    iArrayPointer = iArrayPointer + 1
                    objRs.MoveNext()
                End While
                If bFoundIt Then
                    GetIDDateEmployeeIDCanceled3 = 1
                Else
                    GetIDDateEmployeeIDCanceled3 = 2
                End If
            Else
                ' Vi registrerer en ny framiinnelser

                ReDim varPerioIDDateArray(0, 2)
                varPerioIDDateArray(0, 0) = "-1"
                varPerioIDDateArray(0, 1) = VB6.Format(VB.Today, "Short date")
                varPerioIDDateArray(0, 2) = CStr(lngEmployeeID)
                GetIDDateEmployeeIDCanceled3 = 1
            End If
        Else
            ' Vi trenger ikke å lage en ny framiinnelser = onlyshow = true
            If objRs.EOF = False Then

                ' Show-only mode uses exactly RecordCount rows starting at index 0, so no ID "-1"
                ' placeholder appears in this array.
                ReDim varPerioIDDateArray(objRs.RecordCount - 1, 2)
                iArrayPointer = 0
                While objRs.EOF = False
                    If lngPerioID <> 0 Then
                        If objRs.Fields("PeriodontalExID").Value = lngPerioID Then
                            ' Denne går til en konkret framiinnelser og er den siste.
                            bFoundIt = True
                        End If
                    Else
                        bFoundIt = True
                    End If

                    varPerioIDDateArray(iArrayPointer, 0) = objRs.Fields("PeriodontalExID").Value
                    varPerioIDDateArray(iArrayPointer, 1) = ifDateNull(objRs.Fields("PDate").Value)
                    varPerioIDDateArray(iArrayPointer, 2) = objRs.Fields("Employee_ID").Value
                    iArrayPointer = iArrayPointer + 1
                    objRs.MoveNext()
                End While
                If bFoundIt Then
                    GetIDDateEmployeeIDCanceled3 = 1
                Else
                    GetIDDateEmployeeIDCanceled3 = 2
                End If
            Else
                GetIDDateEmployeeIDCanceled3 = 2
            End If
        End If

        objRs.Close()
        objRs = Nothing
        Exit Function

ERROR_Renamed:
        If objRs IsNot Nothing AndAlso objRs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            objRs.Close()
        End If
        objRs = Nothing
        Call ClassError("BPerio2.Perios", "GetIDDateEmployeeIDCanceled3", Err)

    End Function


    ''' <summary>
    ''' Rebuilds mCol for the canceled condition type. It creates a new examination, or loads one
    ''' examination by ID, or loads the customer's examinations limited by lngTop. Optionally it
    ''' then loads a second examination for comparison. Every load is passed
    ''' EnumConditionType.opCondCanceled. Nothing is assigned to the Boolean result.
    ''' </summary>
    Public Function GetDataCanceled(ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal byPerioID As Boolean, Optional ByVal lngPerioID As Integer = -1, Optional ByVal lngPerioIdCompare As Integer = -1, Optional ByVal lngTop As Integer = -1, Optional ByVal opEnumToothsystem As EnumToothSystem = EnumToothSystem.opTSInternational) As Boolean
        On Error GoTo ERROR_Renamed

        ' mCol is replaced on every call, so items from earlier calls never mix with this load.
        ' Any load that fails partway leaves mCol partly filled.
        mCol = Nothing
        mCol = New Collection

        ' Zero and negative values are treated as not given. For example, lngPerioID = 0 becomes
        ' -1, which then routes to CreateNewParod below. lngTop = 0 becomes -1 before it is passed
        ' to GetRecordSetByCustomerID.
        If lngPerioIdCompare < 1 Then
            lngPerioIdCompare = -1
        End If
        If lngPerioID < 1 Then
            lngPerioID = -1
        End If
        If lngTop < 1 Then
            lngTop = -1
        End If

        ' With byPerioID True and no valid lngPerioID, a new examination is created for the
        ' customer and employee instead of loading one. lngCustomerID is used only on this path
        ' and on the customer path.
        If byPerioID Then
            If lngPerioID = -1 Then
                CreateNewParod(lngCustomerID, lngEmployeeID, opEnumToothsystem)
            Else
                GetRecordSetByPerioID(lngPerioID, opEnumToothsystem, EnumConditionType.opCondCanceled)
            End If

        Else
            GetRecordSetByCustomerID(lngCustomerID, lngTop, opEnumToothsystem, EnumConditionType.opCondCanceled)
        End If

        ' The comparison examination is loaded after the main one, so it is added to mCol second.
        ' It is loaded only in per-examination mode, never after a customer-wide load.
        If byPerioID And lngPerioIdCompare <> -1 Then
            GetRecordSetByPerioID(lngPerioIdCompare, opEnumToothsystem, EnumConditionType.opCondCanceled)
        End If

        Exit Function

' Errors are reported through ClassError only. Anything already added to mCol stays there.
ERROR_Renamed:
        Call ClassError("BPerio2.Perios", "GetDataCanceled", Err)

    End Function

    ''' <summary>
    ''' Same as GetDataCanceled, but every load uses EnumConditionType.opCondNormal. For example,
    ''' byPerioID True with lngPerioID = 12 and lngPerioIdCompare = 7 loads examination 12 and then
    ''' examination 7 into a fresh mCol.
    ''' </summary>
    Public Function GetData(ByVal lngCustomerID As Integer, ByVal lngEmployeeID As Integer, ByVal byPerioID As Boolean, Optional ByVal lngPerioID As Integer = -1, Optional ByVal lngPerioIdCompare As Integer = -1, Optional ByVal lngTop As Integer = -1, Optional ByVal opEnumToothsystem As EnumToothSystem = EnumToothSystem.opTSInternational) As Boolean
        On Error GoTo ERROR_Renamed

        mCol = Nothing
        mCol = New Collection

        If lngPerioIdCompare < 1 Then
            lngPerioIdCompare = -1
        End If
        If lngPerioID < 1 Then
            lngPerioID = -1
        End If
        If lngTop < 1 Then
            lngTop = -1
        End If

        ' lngPerioID has already been normalized, so any value below 1 creates a new examination
        ' rather than loading one.
        If byPerioID Then
            If lngPerioID = -1 Then
                CreateNewParod(lngCustomerID, lngEmployeeID, opEnumToothsystem)
            Else
                GetRecordSetByPerioID(lngPerioID, opEnumToothsystem, EnumConditionType.opCondNormal)
            End If

        Else
            GetRecordSetByCustomerID(lngCustomerID, lngTop, opEnumToothsystem, EnumConditionType.opCondNormal)
        End If

        ' The compare load runs even when the main branch created a new examination. In that case
        ' mCol ends up holding the new examination followed by the compared one.
        If byPerioID And lngPerioIdCompare <> -1 Then
            GetRecordSetByPerioID(lngPerioIdCompare, opEnumToothsystem, EnumConditionType.opCondNormal)
        End If


        Exit Function

' Control arrives here only on a runtime error. The error is passed to ClassError, and the
' function ends without assigning a result.
ERROR_Renamed:
        Call ClassError("BPerio2.Perios", "GetData", Err)

    End Function

End Class
