' Shared helpers for the periodontal module: null-to-default converters, an array bound check, and
' two readers of setting group 7000 that pick a report display value and set up a report's printer
' and margins. Both setting readers build the same query, which left-joins Setting to RegSetting
' for the current computer. Each setting therefore appears once, with either a per-computer
' SettingValue or DBNull, and the code prefers SettingValue and falls back to DefaultValue. They
' take the connection string and computer ID from the shared objUOPeriodontal, which must be
' assigned before either is called. The remaining routines pass error text to UserMessage and
' allocate two-dimensional object arrays.
Imports OPUS.UI.General

Module modPeriodontal

    Enum EnumSurfaceMeasurement
        op2Point = 2
        op4Point = 4
        op6Point = 6
    End Enum

    ' frmPeriodontal.PrepareTabs' results as tsDeleted_Click reads them: BPerios.GetIDDateEmployeeID3's codes
    ' (1 records found, 2 none under the filter).
    Enum enumPrepareTabs
        NR_NO_PERIODONTITIS = 1
        NR_ALL_DELETED = 2
    End Enum

    Public Const constActionPerioViewed As Short = 1
    Public Const constActionPerioPrinted As Short = 2
    Public Const constActionPerioDeleted As Short = 3
    Public Const constActionPerioInserted As Short = 4
    Public Const constActionPerioUpdated As Short = 5
    Public Const constIntSurfaces As Short = 8

	
	''' <summary>
	''' Shared session object; GetDisplayReport and SetPrinter read its Con connection string and
	''' its ComputerID, so it must be set before either of them runs.
	''' </summary>
	Public objUOPeriodontal As clsUOPeriodontal
    Public strEmployeeNo_ID As String(,)
    Public varMissingTeeth As Object()

	Public objLanguage As Object

    '*************************************************************************
    'Purpose: The function will evaluate the control string anc convert DBNULL
    'or null or blank to empty string, else will return the text
    'Inputs: String - Text
    'Returns: String
    'Last updated: 03.10.2000
    '**************************************************************************
    Public Function ifNull(ByVal text As Object) As Object

        ' Or does not short-circuit, so both tests run; Nothing has length 0 and also yields an
        ' empty string, while a non-empty value such as "abc" passes through unchanged.
        If IsDBNull(text) Or Len(text) < 1 Then
            ifNull = ""
        Else
            ifNull = text
        End If

    End Function

    '*************************************************************************
    'Purpose: The function will evaluate the control string anc convert DBNULL
    'or null or blank to 0, else will return the text
    'Inputs: Integer - Number
    'Returns: Integer
    'Last updated: 03.10.2000
    '**************************************************************************
    Public Function ifIntNull(ByVal text As Object) As Object

        ' Same test as ifNull but substitutes 0, which lets SetPrinter treat a missing
        ' DefaultValue as a margin of zero and skip it.
        If IsDBNull(text) Or Len(text) < 1 Then
            ifIntNull = 0
        Else
            ifIntNull = text
        End If

    End Function
    '*************************************************************************
    'Purpose: The function will evaluate the control string anc convert DBNULL
    'or null or blank to 1900-01-01, else will return the date
    'Inputs: Date - datum
    'Returns: Date
    'Last updated: 03.10.2000
    '**************************************************************************
    Public Function ifDateNull(ByVal text As Object) As Object

        If IsDBNull(text) Or Len(text) < 1 Then
            ' The fallback is returned as a String, while a present value is returned exactly as
            ' passed in.
            ifDateNull = "1900-01-01"
        Else
            ifDateNull = text
        End If

    End Function
    '*************************************************************************
    'Purpose : Check to see if array paramter passed in is empty, if its empty
    'return -1 else ubound of array
    'Inputs : array
    'Returns : long - ubound or -1
    'Last updated : 3/2003
    '**************************************************************************
    Public Function IfArrayEmpty(ByRef varArray As Object) As Object
        ' UBound raises an error when varArray is not an array, and Resume Next lets that error
        ' reach the Err.Number test below instead of leaving the function.
        On Error Resume Next
        If varArray Is Nothing Then
            IfArrayEmpty = -1
        Else
            Dim x As Integer
            x = UBound(varArray)
            ' Any error from UBound maps to -1, otherwise the upper bound is returned: an array
            ' declared (0 To 4) gives 4, and a zero-length array gives -1 from UBound itself, so
            ' -1 means no usable elements either way.
            If Err.Number Then
                IfArrayEmpty = -1
            Else
                IfArrayEmpty = x
            End If
        End If
    End Function
    Public Function CreateSSN(ByVal dtmBirthDate As Date, ByVal varLastNumbers As Object, Optional ByRef bCentury As Boolean = True) As String
        Return Nothing
    End Function
    Public Function GetDisplayReport() As String

        Dim strSQL As String

        strSQL = "SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID"
        ' ComputerID is concatenated into the join condition, so the LEFT JOIN keeps every setting
        ' in group 7000 and attaches this computer's override only where one exists; without one,
        ' R.SettingValue is DBNull.
        strSQL = strSQL & " FROM Setting S LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Computer_ID = " & objUOPeriodontal.ComputerID & ")"
        strSQL = strSQL & " WHERE S.SettingGroupCode = 7000"

        ' Assigning True to a String result stores "True", which is what the caller receives when
        ' setting 65 is absent or has neither a per-computer value nor a default.
        GetDisplayReport = True

        Dim r As New ADODB.Recordset
        Dim cn As New ADODB.Connection
        cn.ConnectionString = objUOPeriodontal.Con
        cn.Open()
        r.Open(strSQL, cn, 0, 1)

        While Not r.EOF

            ' Every row is scanned but only setting 65 is used; its SettingValue wins over
            ' DefaultValue, and if both are DBNull the earlier result stands.
            If r.Fields("SettingID").Value = 65 Then
                If Not r.Fields("SettingValue").Value Is System.DBNull.Value Then
                    GetDisplayReport = CType(r.Fields("SettingValue").Value, String)
                ElseIf Not r.Fields("DefaultValue").Value Is System.DBNull.Value Then
                    GetDisplayReport = CType(r.Fields("DefaultValue").Value, String)
                End If
            End If
            r.MoveNext()
        End While

        r.Close()
        r = Nothing
        cn.Close()
        cn = Nothing

    End Function

    '********************************************************************************************************************
    Public Sub SetPrinter(ByRef rpt As Object)

        Dim strSQL As String

        strSQL = "SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID"
        strSQL = strSQL & " FROM Setting S LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Computer_ID = " & objUOPeriodontal.ComputerID & ")"
        strSQL = strSQL & " WHERE S.SettingGroupCode = 7000"

        Dim i As Short
        Dim lClosestMatch As Boolean
        Dim r As New ADODB.Recordset
        Dim cn As New ADODB.Connection
        cn.ConnectionString = objUOPeriodontal.Con
        Try
        cn.Open()
        r.Open(strSQL, cn, 0, 1)

        While Not r.EOF
            ' i is reset for each row so a margin case never reuses the number read from the
            ' previous row.
            i = 0
            ' Each setting ID maps to one property of rpt, which is typed Object and late-bound,
            ' so a property it lacks fails only at run time.
            Select Case r.Fields("SettingID").Value
                Case 56
                    If Not r.Fields("SettingValue").Value Is System.DBNull.Value Then
                        ' A per-computer printer name overrides the default; an empty or DBNull
                        ' default leaves the device name as rpt already had it.
                        rpt.Printer.DeviceName = r.Fields("SettingValue").Value
                    ElseIf Not r.Fields("DefaultValue").Value Is System.DBNull.Value Then
                        If r.Fields("DefaultValue").Value = "" Then
                            lClosestMatch = True
                        Else
                            rpt.Printer.DeviceName = r.Fields("DefaultValue").Value
                        End If
                    Else
                        lClosestMatch = True
                    End If
                Case 59
                    If Not r.Fields("SettingValue").Value Is System.DBNull.Value Then
                        i = r.Fields("SettingValue").Value
                    Else
                        i = ifIntNull(r.Fields("DefaultValue").Value)
                    End If
                    ' Zero means no value, so the report keeps its own top margin; a DefaultValue
                    ' of DBNull becomes 0 through ifIntNull and is skipped, while a stored 720 is
                    ' applied.
                    If Not i = 0 Then rpt.PageTopMargin = i
                Case 61
                    If Not r.Fields("SettingValue").Value Is System.DBNull.Value Then
                        i = r.Fields("SettingValue").Value
                    Else
                        i = ifIntNull(r.Fields("DefaultValue").Value)
                    End If
                    If Not i = 0 Then rpt.PageLeftMargin = i

                Case 60
                    If Not r.Fields("SettingValue").Value Is System.DBNull.Value Then
                        i = r.Fields("SettingValue").Value
                    Else
                        i = ifIntNull(r.Fields("DefaultValue").Value)
                    End If
                    If Not i = 0 Then rpt.PageBottomMargin = i

                Case 62
                    If Not r.Fields("SettingValue").Value Is System.DBNull.Value Then
                        i = r.Fields("SettingValue").Value
                    Else
                        i = ifIntNull(r.Fields("DefaultValue").Value)
                    End If
                    If Not i = 0 Then rpt.PageRightMargin = i

                Case 63
                    If Not r.Fields("SettingValue").Value Is System.DBNull.Value Then
                        rpt.Printer.PaperSize = r.Fields("SettingValue").Value
                    ElseIf Not r.Fields("DefaultValue").Value Is System.DBNull.Value Then
                        rpt.Printer.PaperSize = r.Fields("DefaultValue").Value
                    End If
                Case 64
                    If Not r.Fields("SettingValue").Value Is System.DBNull.Value Then
                        rpt.Printer.PaperBin = r.Fields("SettingValue").Value
                    ElseIf Not r.Fields("DefaultValue").Value Is System.DBNull.Value Then
                        rpt.Printer.PaperBin = r.Fields("DefaultValue").Value
                    End If
                Case 58
                    Dim lOrient As Boolean
                    If Not r.Fields("SettingValue").Value Is System.DBNull.Value Then
                        ' Conversion to Boolean makes any non-zero value True and 0 False, so a
                        ' DBNull default turned into 0 by ifIntNull ends up as Orientation 1.
                        lOrient = r.Fields("SettingValue").Value
                    Else
                        lOrient = ifIntNull(r.Fields("DefaultValue").Value)
                    End If
                    If lOrient = True Then
                        rpt.Printer.Orientation = 2
                    Else
                        rpt.Printer.Orientation = 1
                    End If
                Case 57 'Aantal Copies
                    If Not r.Fields("SettingValue").Value Is System.DBNull.Value Then
                        rpt.Printer.Copies = r.Fields("SettingValue").Value
                    ElseIf Not r.Fields("DefaultValue").Value Is System.DBNull.Value Then
                        rpt.Printer.Copies = r.Fields("DefaultValue").Value
                    End If
            End Select
            r.MoveNext()
        End While

        Finally
            ' The state checks let cleanup run even when Open failed before the recordset or
            ' connection was opened, so Close is only called on objects that are actually open.
            If r.State <> ADODB.ObjectStateEnum.adStateClosed Then r.Close()
            r = Nothing
            If cn.State <> ADODB.ObjectStateEnum.adStateClosed Then cn.Close()
            cn = Nothing
        End Try

    End Sub

    Public Sub ClassError(ByVal strClassName As String, ByVal strProcedureName As String, ByVal oErr As ErrObject)

        Call UserMessage.ShowError(strClassName & " " & strProcedureName & vbCrLf & Err.Description)

    End Sub

    Public Sub ClassError(ByVal strClassName As String, ByVal strProcedureName As String, ByVal ex As System.Exception)

        ' Joins the class and procedure names, a line break and the exception message into one
        ' text shown through UserMessage.ShowError.
        Call UserMessage.ShowError(strClassName & " " & strProcedureName & vbCrLf & ex.Message)

    End Sub

    Public Function ReDeclareStringArray(ByVal lng1 As Long, ByVal lng2 As Long)

        ' Declares an Object array whose upper bounds are lng1 and lng2, so arguments (2, 3) give
        ' 3 rows by 4 columns, 12 elements, each Nothing until assigned.
        Dim varArray(lng1, lng2)

        ReDeclareStringArray = varArray

    End Function

End Module
