' Helpers on the BPerios collection that read company, customer and logo data through objDB into
' caller-supplied ByRef outputs, pick the deepest value per tooth from a chart held in the
' collection, and pass delete and existence checks on to objDB. Each data reader gets a recordset
' from objDB and copies fields from its first row through the private null converters, so DBNull
' becomes an empty string or zero. It then closes the recordset. On failure the handler closes any
' still-open recordset and reports the error to ClassError with the class and method names.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class BPerios
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' Fills the outputs from the first row only. When the recordset is empty every output keeps
    ''' the value the caller passed in. strprovider joins Title, Fornavn and Navn with single spaces
    ''' and trims only the ends. For example, a null Title with "Ola" and "Hansen" gives "Ola
    ''' Hansen", but an empty Fornavn between "Dr" and "Hansen" leaves a double space inside.
    ''' </summary>
    Public Sub GetCompanyInfo(ByRef lngEmployeeID As Integer, ByRef strCompanyName As String, ByRef strAddress1 As String, ByRef strAddress2 As String, ByRef strZipCode As String, ByRef strCity As String, ByRef strTel As String, ByRef strFax As String, ByRef strMail As String, ByRef strSpecialistDepartment As Object, ByRef strprovider As String)

        Dim rs As ADODB.Recordset

        On Error GoTo ErrorHandler

        rs = objDB.GetCompanyAndEmployeeInfo(lngEmployeeID)

        If Not rs.EOF Then

            strCompanyName = ifNull(rs.Fields("Provider").Value)
            strAddress1 = ifNull(rs.Fields("Adr1").Value)
            strAddress2 = ifNull(rs.Fields("adr2").Value)
            strZipCode = ifNull(rs.Fields("Postnr").Value)
            strCity = ifNull(rs.Fields("ZipCity").Value)
            strTel = ifNull(rs.Fields("TlfArbeid").Value)
            strFax = ifNull(rs.Fields("Fax").Value)
            strMail = ifNull(rs.Fields("Email1").Value)
            strSpecialistDepartment = ifNull(rs.Fields("YrkeArbeidssted").Value)
            strprovider = Trim(ifNull(rs.Fields("Title").Value) & " " & ifNull(rs.Fields("Fornavn").Value) & " " & ifNull(rs.Fields("Navn").Value))

        End If

        rs.Close()
        rs = Nothing
        Exit Sub

ErrorHandler:

        ' rs is still Nothing if the objDB call itself failed, so it is checked before State. A
        ' State of 0 means the recordset is closed, so Close is only called on an open one.
        If Not rs Is Nothing AndAlso rs.State <> 0 Then rs.Close()
        rs = Nothing
        ClassError("BPerio2.Perios", "GetCompanyInfo", Err)

    End Sub

    ''' <summary>
    ''' Writes into a caller-supplied array whose layout depends on whether adr2 is null. The caller
    ''' must supply indices up to 8, because the non-null branch writes strInfo(8).
    ''' </summary>
    Public Sub GetCustomerInfo(ByRef lngCustomerID As Integer, ByRef strInfo As Object)

        Dim rs As ADODB.Recordset

        On Error GoTo ErrorHandler

        rs = objDB.GetCustomerInfo(lngCustomerID)

        If Not rs.EOF Then
            strInfo(0) = ifNull(rs.Fields("FDato").Value)
            strInfo(1) = ifNull(rs.Fields("Code1").Value)
            strInfo(2) = Trim(ifNull(rs.Fields("Fornavn").Value) & " " & ifNull(rs.Fields("Navn").Value))
            strInfo(3) = ifNull(rs.Fields("Adr1").Value)
            ' With adr2 present it takes slot 4 and the postal line, phone, municipality and
            ' PersNr move to slots 5 to 8. Without it they sit in slots 4 to 7 and slot 8 is left
            ' untouched.
            If Not IsDBNull(rs.Fields("adr2").Value) Then
                strInfo(4) = rs.Fields("adr2").Value
                strInfo(5) = Trim(ifNull(rs.Fields("Postnr").Value) & " " & ifNull(rs.Fields("ZipCity").Value))
                strInfo(6) = ifNull(rs.Fields("TlfPrivat").Value)
                strInfo(7) = ifNull(rs.Fields("Kommun").Value)
                strInfo(8) = ifNull(rs.Fields("PersNr").Value)
            Else
                strInfo(4) = Trim(ifNull(rs.Fields("Postnr").Value) & " " & ifNull(rs.Fields("ZipCity").Value))
                strInfo(5) = ifNull(rs.Fields("TlfPrivat").Value)
                strInfo(6) = ifNull(rs.Fields("Kommun").Value)
                strInfo(7) = ifNull(rs.Fields("PersNr").Value)
            End If
        End If

        rs.Close()
        rs = Nothing

        Exit Sub

ErrorHandler:

        If Not rs Is Nothing AndAlso rs.State <> 0 Then rs.Close()
        rs = Nothing
        ClassError("BPerio2.Perios", "GetCustomerInfo", Err)

    End Sub

    ''' <summary>
    ''' Runs the same query as GetCustomerInfo but returns each field in its own typed output
    ''' instead of a packed array.
    ''' </summary>
    Public Sub GetCustomerInfo2(ByRef lngCustomerID As Integer, ByRef dtmBirthDate As Date, ByRef lngPatientNo As Integer, ByRef strFirstName As String, ByRef strSurName As String, ByRef strAddress1 As String, ByRef strAddress2 As String, ByRef strZipCode As String, ByRef strCity As String, ByRef strPrivatePhone As String, ByRef strMunicipality As String, ByRef strSSN As String)

        Dim rs As ADODB.Recordset

        On Error GoTo ErrorHandler

        rs = objDB.GetCustomerInfo(lngCustomerID)

        If Not rs.EOF Then

            ' A null FDato leaves the caller's date unchanged, while a null Code1 becomes 0
            ' through ifLngNull.
            If Not IsDBNull(rs.Fields("FDato").Value) Then dtmBirthDate = rs.Fields("FDato").Value
            lngPatientNo = ifLngNull(rs.Fields("Code1").Value)
            strFirstName = ifNull(rs.Fields("Fornavn").Value)
            strSurName = ifNull(rs.Fields("Navn").Value)
            strAddress1 = ifNull(rs.Fields("Adr1").Value)
            strAddress2 = ifNull(rs.Fields("adr2").Value)
            strZipCode = ifNull(rs.Fields("Postnr").Value)
            strCity = ifNull(rs.Fields("ZipCity").Value)
            strPrivatePhone = ifNull(rs.Fields("TlfPrivat").Value)
            strMunicipality = ifNull(rs.Fields("Kommun").Value)
            strSSN = ifNull(rs.Fields("PersNr").Value)

        End If

        rs.Close()
        rs = Nothing
        Exit Sub

ErrorHandler:

        If Not rs Is Nothing AndAlso rs.State <> 0 Then rs.Close()
        rs = Nothing
        ClassError("BPerio2.Perios", "GetCustomerInfo2", Err)

    End Sub

    ''' <summary>
    ''' Returns the path of a bitmap in the application folder for the employee's Logo field,
    ''' writing the file from the database when it is not already there. With no row or an empty
    ''' Logo, nothing is assigned and the result is Nothing.
    ''' </summary>
    Public Function GetPicFromBase(ByVal lngEmployeeID As Integer) As String

        Dim rs As ADODB.Recordset
        Dim strFileName As String, lngImageSize As Integer, StartByte As Integer
        Dim btChunk As Object, btImage As New System.IO.MemoryStream

        On Error GoTo ErrorHandler

        rs = objDB.GetPicFromBase(lngEmployeeID)

        If Not rs.EOF Then

            lngImageSize = rs.Fields("Logo").ActualSize

            If lngImageSize = 0 Then
                rs.Close()
                rs = Nothing
                Exit Function
            End If

            ' The first 200-byte chunk of Logo is read as text to see whether it holds a file
            ' name.
            strFileName = Trim(rs.Fields("Logo").GetChunk(200))

            ' Without ".bmp" in that text, MNTF.bmp is used if it exists in the application
            ' folder; otherwise the name comes from the row's ID, for example ID 17 gives
            ' "17.bmp".
            If InStr(strFileName, ".bmp") = 0 Then
                strFileName = "MNTF.bmp"
                If Dir(My.Application.Info.DirectoryPath & "\" & strFileName) = "" Then
                    strFileName = rs.Fields("ID").Value & ".bmp"
                End If
            End If

            ' An existing file with that name is returned as is and is not rewritten from the
            ' database.
            If Dir(My.Application.Info.DirectoryPath & "\" & strFileName) = "" Then
                ' StartByte counts 200 bytes per pass, so a 450-byte Logo gives passes at 0, 200
                ' and 400, three reads in all. Any chunk that is not a Byte array is skipped by
                ' the type check.
                Do While StartByte < lngImageSize
                    btChunk = rs.Fields("Logo").GetChunk(200)
                    If TypeOf btChunk Is Byte() Then btImage.Write(CType(btChunk, Byte()), 0, CType(btChunk, Byte()).Length)
                    StartByte = StartByte + 200
                Loop

                GetPicFromBase = My.Application.Info.DirectoryPath & "\" & strFileName
                System.IO.File.WriteAllBytes(GetPicFromBase, btImage.ToArray())
            Else
                GetPicFromBase = My.Application.Info.DirectoryPath & "\" & strFileName
            End If

        End If

        rs.Close()
        rs = Nothing

        Exit Function

ErrorHandler:
        If Not rs Is Nothing AndAlso rs.State <> 0 Then rs.Close()
        rs = Nothing
        ClassError("BPerio2.Perios", "GetPicFromBase", Err)
        ' The error is cleared after reporting, so the caller sees no pending Err and simply
        ' receives whatever path was assigned.
        Err.Clear()

    End Function
    ''' <summary>
    ''' For each tooth number in intTeeth, scans surfaces 1 to 8 of that tooth in the chart keyed by
    ''' strPerioID and keeps the largest numeric value. Results are written from intData(1) upward,
    ''' so intData needs UBound(intTeeth) + 1 as its upper bound. For example, surfaces "3", "",
    ''' "5", "4" store 5, and a tooth with no values stores 0.
    ''' </summary>
    Public Sub PickOutDeepestValue(ByVal strPerioID As String, ByRef intData() As Short, ByVal ParamArray intTeeth() As Object)

        'IntTeeth - a list of teeth

        Dim tmp As String
        Dim fsFound As Boolean
        Dim i As Short
        Dim t As Short
        Dim strVal As String
        Dim strSurface As String

        On Error GoTo ErrorHandler

        Dim curBPerio As BPerio = Me.Item(strPerioID)

        For t = 0 To UBound(intTeeth)
            tmp = ""
            fsFound = False
            i = 1

            Dim t1 As BTooth = curBPerio.Tooth(intTeeth(t))
            While (i <= 8) And (fsFound = False)

                strVal = ConvValFromDB(t1.Surface(i))

                If strVal <> "" Then
                    ' Val("") is 0, so the first positive value replaces the empty start, while a
                    ' value of "0" never does and the result stays 0.
                    If Val(strVal) > Val(tmp) Then
                        tmp = strVal
                        ' The comparison is on the text, so only an exact "12" ends the scan
                        ' early.
                        If tmp = "12" Then fsFound = True
                    End If
                End If

                i = i + 1
            End While

            'Store data in an array
            intData(t + 1) = ifIntNull(tmp)
        Next

        Exit Sub

ErrorHandler:
        ClassError("BPerio2.Perios", "PickOutDeepestValue", Err)

    End Sub

    ''' <summary>
    ''' Uses the same scan as PickOutDeepestValue but stores the kept text itself, starting at
    ''' strData(0), and stores "" when no surface has a value.
    ''' </summary>
    Public Sub PickOutDeepestValue2(ByVal strPerioID As String, ByRef strData() As String, ByVal ParamArray intTeeth() As Object)
        'Middlewidth, mobility --> As a String

        'IntTeeth - a list of teeth

        Dim tmp As String
        Dim fsFound As Boolean
        Dim i As Short
        Dim t As Short
        Dim strVal As String
        Dim strSurface As String

        On Error GoTo ErrorHandler

        Dim curBPerio As BPerio = Me.Item(strPerioID)

        For t = 0 To UBound(intTeeth)
            tmp = ""
            fsFound = False
            i = 1
            Dim t1 As BTooth = curBPerio.Tooth(intTeeth(t))
            While (i <= 8) And (fsFound = False)
                strVal = ConvValFromDB(t1.Surface(i))

                If strVal <> "" Then
                    If Val(strVal) > Val(tmp) Then
                        tmp = strVal
                        If tmp = "12" Then fsFound = True
                    End If
                End If

                i = i + 1
            End While

            'Store data in an array
            strData(t) = tmp
        Next

        Exit Sub

ErrorHandler:
        ClassError("BPerio2.Perios", "PickOutDeepestValue2", Err)

    End Sub

    Private Function ifNull(ByVal text As Object) As String

        If IsDBNull(text) Then
            ifNull = ""
        Else
            ifNull = CStr(text)
        End If

    End Function

    ''' <summary>
    ''' DBNull or empty text gives 0. Any other text goes through CShort, which raises an error for
    ''' non-numeric input that lands in the calling method's handler.
    ''' </summary>
    Private Function ifIntNull(ByVal text As Object) As Object

        If IsDBNull(text) Or Len(text) < 1 Then
            ifIntNull = 0
        Else
            ifIntNull = CShort(text)
        End If

    End Function

    Private Function ifLngNull(ByVal text As Object) As Object

        If IsDBNull(text) Then
            ifLngNull = 0
        Else
            ifLngNull = CInt(text)
        End If

    End Function

    ''' <summary>
    ''' A null or empty input returns the string "1900-01-01"; any other input is returned
    ''' unchanged, without conversion.
    ''' </summary>
    Private Function ifDateNull(ByVal text As Object) As Object

        If IsDBNull(text) Or Len(text) < 1 Then
            ifDateNull = "1900-01-01"
        Else
            ifDateNull = text
        End If

    End Function

    ''' <summary>
    ''' Returns the upper bound of the array, or -1 when UBound raises an error, for example for an
    ''' array that was never dimensioned.
    ''' </summary>
    Private Function IfArrayEmpty(ByVal varArray) As Object
        Dim tmp As Object
        On Error Resume Next
        tmp = UBound(varArray)
        If Err.Number <> 0 Then
            IfArrayEmpty = -1
        Else
            IfArrayEmpty = tmp
        End If
    End Function

    ''' <summary>
    ''' Returns objDB's result and raises PerioDeleted only when that result is True. After an error
    ''' the function returns False.
    ''' </summary>
    Public Function Delete(ByVal lngPerioID As Integer) As Boolean
        On Error GoTo ErrorHandler
        Delete = objDB.Delete(lngPerioID)
        If Not Delete Then Exit Function
        RaiseEvent PerioDeleted(lngPerioID)
        Exit Function
ErrorHandler:
        Call ClassError("BPerio2.Perios", "Delete", Err)
    End Function

    ''' <summary>
    ''' The defaults of -1 and Nothing are handed to objDB unchanged, so their meaning is settled
    ''' there. After an error the function returns False.
    ''' </summary>
    Public Function PerioExists(Optional ByVal lngCustomerID As Integer = -1, Optional ByVal dtmDate As Date = Nothing) As Boolean
        On Error GoTo ErrorHandler
        PerioExists = objDB.PerioExists(lngCustomerID, dtmDate)
        Exit Function
ErrorHandler:
        Call ClassError("BPerio2.Perios", "PerioExists", Err)
    End Function

End Class
