' Thin wrappers around clsPerio for the perio chart and its printouts, each creating a fresh
' clsPerio and forwarding its arguments. Most wrappers report failures through UserMessage, tagged
' with the wrapper's name. PrintPerio reads the current patient's Journal rows to find which perio
' records to print, and ParodPrintType picks the print layout. After printing, PrintPerio leaves
' the last printed ID and its reference in prnPerioID, GLBLong and GLBLongEndo. NeedToConvertPerio
' combines the running assembly's file version with a Perio table query and PerioExists.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Public Module modPerio
    
    ''' <summary>
    ''' Overwritten for every 27000 journal row read and every record printed, so after PrintPerio
    ''' it holds the last ID handled.
    ''' </summary>
    Public prnPerioID As Integer
    ''' <summary>
    ''' Set by callers before PrintPerio; opEpicriseVisualTeeth selects PrintEpicriseVisualTeeth,
    ''' and any other value falls through to PrintEpikrise.
    ''' </summary>
    Public ParodPrintType As clsUOPeriodontal.EnumParodPrintType
    Public bLogOut As Boolean

    ''' <summary>
    ''' Joins Title, FirstName and LastName, skipping null fields and following each part with a
    ''' space, so Title null, FirstName "A", LastName "B" gives "A B ". With no matching row, or on
    ''' any error under Resume Next, the empty string set first is returned.
    ''' </summary>
    Private Function FinnSpesialist(ByVal ID As Integer) As String

        On Error Resume Next
        Dim recSp As Recordset
        Dim sName As String = ""
        FinnSpesialist = sName
        recSp = AdoCon.Execute("SELECT Title, FirstName, LastName FROM Customer WHERE ActorID = " & ID)


        If Not recSp.EOF Then
            If Not IsDBNull(recSp.Fields("Title").Value) Then sName = recSp.Fields("Title").Value & " "
            If Not IsDBNull(recSp.Fields("FirstName").Value) Then sName = sName & recSp.Fields("FirstName").Value & " "
            If Not IsDBNull(recSp.Fields("LastName").Value) Then sName = sName & recSp.Fields("LastName").Value & " "
            FinnSpesialist = sName
        End If
        recSp.Close()
        recSp = Nothing

    End Function


    ''' <summary>
    ''' Returns the UI culture's LCID, for example 1033 for en-US.
    ''' </summary>
    Public Function GetLanguageID() As Integer
        Return System.Threading.Thread.CurrentThread.CurrentUICulture.LCID
    End Function

    'Temp. function...
    Public Function NeedToConvertPerio() As Boolean

        ' Returns True only when the file version is above 4, or exactly 4 with a minor part of 6
        ' or more, and a Perio row has PType null or 6, and PerioExists returns False. For
        ' example, version 4.5 skips every check and returns the default False.
        If FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileMajorPart > 4 Then
            'Mulig konvertering
            If CStr(sqlGet("SELECT TOP 1 ID FROM Perio WHERE PType IS NULL OR PType = 6", True, Nothing)) <> "" Then
                ' Called with its default arguments, -1 and midnight.
                If PerioExists Then
                    NeedToConvertPerio = False
                Else
                    NeedToConvertPerio = True
                End If
            End If

        ElseIf FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileMajorPart = 4 Then
            If FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileMinorPart >= 6 Then
                'Mulig konvertering
                If CStr(sqlGet("SELECT TOP 1 ID FROM Perio WHERE PType IS NULL OR PType = 6", True, Nothing)) <> "" Then
                    If PerioExists Then
                        NeedToConvertPerio = False
                    Else
                        NeedToConvertPerio = True
                    End If
                End If
            End If
        End If

    End Function


    ''' <summary>
    ''' On error, shows the message and returns the default False.
    ''' </summary>
    Public Function DeletePerio(ByVal lngPerioID As Integer) As Boolean
        On Error GoTo l0
        Dim objPerio As New clsPerio
        DeletePerio = objPerio.DeletePerio(lngPerioID)
        Exit Function
l0:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modPerio: DeletePerio")
    End Function

    ''' <summary>
    ''' The defaults are passed through unchanged to clsPerio. Any exception is traced, sent to
    ''' VisErr, and the function returns False.
    ''' </summary>
    Public Function PerioExists(Optional ByVal lngCustomerID As Integer = -1, Optional ByVal dtmDate As Date = #12:00:00 AM#) As Boolean
        Try
            Dim objPerio As New clsPerio
            PerioExists = objPerio.PerioExists(lngCustomerID, dtmDate)
            System.GC.Collect()
        Catch ex As Exception
            Trace.Write("Exception, ")
            Trace.WriteLine("Error: " & Err.Description)
            VisErr("modPerio.PerioExists")
            PerioExists = False
        End Try
    End Function

    Public Function ConvertPerio() As Boolean

        On Error GoTo l0

        ' The resource message is shown before conversion starts, so the user sees it even if the
        ' conversion then fails.
        UserMessage.ShowInformation(LoadResString(3905))

        Dim objPerio As New clsPerio

        ConvertPerio = objPerio.ConvertPerio

        Exit Function
l0:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modPerio: ConvertPerio")
    End Function

    Public Sub CheckLogOutState()


    End Sub

    ''' <summary>
    ''' On error, returns 0 after showing the message.
    ''' </summary>
    Public Function SetStatusPerio(ByVal lngPerioID As Integer, ByVal opEnumStatusType As clsPerio.EnumStatusType) As Integer

        On Error GoTo l0

        Dim objPerio As New clsPerio

        SetStatusPerio = objPerio.SetStatusPerio(lngPerioID, opEnumStatusType)

        Exit Function
l0:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modPerio: SetStatusPerio")

    End Function

    ''' <summary>
    ''' On error, returns 0 after showing the message.
    ''' </summary>
    Public Function ConvertINV30To38() As Integer

        On Error GoTo l0

        Dim objPerio As New clsPerio

        ConvertINV30To38 = objPerio.ConvertINV30To38

        Exit Function
l0:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modPerio: ConvertINV30To38")

    End Function


    ''' <summary>
    ''' The wait cursor is reset on both the normal and the error path. On error, the result stays
    ''' False.
    ''' </summary>
    Public Function StartPerio(Optional ByVal bOnlyShow As Boolean = False, Optional ByVal lngPerioID As Integer = 0, Optional ByVal refFrmJrLinje As frmJrLinje = Nothing, Optional ByVal bShowDeleted As Boolean = False, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing) As Boolean

        On Error GoTo l0

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim objPerio As New clsPerio

        objPerio.refFrmJrLinje = refFrmJrLinje

        StartPerio = objPerio.StartPerio(bOnlyShow, lngPerioID, bShowDeleted, bShowFurc1525, bViseu, varIntMissingTeeth)

        ' Cleared before Flush so the clsPerio instance no longer holds the form once the chart
        ' call returns.
        objPerio.refFrmJrLinje = Nothing

        objPerio.Flush()

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        CheckLogOutState()

        Exit Function
l0:
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modPerio: StartPerio")

    End Function




    Public Function PrintPerio(ByVal PID As Integer, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing) As String

        ' Under Resume Next, a failing step is skipped silently, so the result can stay "".
        On Error Resume Next

        PrintPerio = ""
        Dim rec As New Recordset
        Dim sSQL As String
        Dim bCont As Boolean
        Dim lSPID As Integer
        Dim dLsTime As Date
        Dim bRTB As Boolean
        Dim lRTB As Integer
        Dim bSp As Boolean
        Dim i As Integer

        ' Uses the global GLBPID and sorts newest first, so the scan below meets the most recent
        ' entries first.
        sSQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & " ORDER BY Dato DESC"
        rec.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)


        ' Code 22151 rows keep only the first positive RefTBID found in lRTB. The scan stops at
        ' the first 22150 row with a positive RefTBID and takes its ID and date. For example, with
        ' rows 22151 (RefTBID 7) then 22150 (RefTBID 9, date D), lRTB is 7 and the cutoff is D.
        If Not rec.EOF Then
            While Not bCont
                If rec.Fields("kode").Value = 22151 Then 'Perioscore, RefTBId = Endo
                    If rec.Fields("RefTBID").Value > 0 Then
                        If Not bRTB Then
                            bRTB = True
                            lRTB = CInt(rec.Fields("RefTBID").Value)
                        End If
                    End If
                ElseIf rec.Fields("kode").Value = 22150 Then 'Perio med endo
                    If rec.Fields("RefTBID").Value > 0 Then
                        lSPID = CInt(rec.Fields("ID").Value)
                        dLsTime = CDate(rec.Fields("Dato").Value)
                        If Not bRTB Then
                            bRTB = True
                            lRTB = CInt(rec.Fields("RefTBID").Value)
                        End If
                        bCont = True
                        Exit While
                    End If
                End If
                rec.MoveNext()
                ' Reaching the end without a qualifying 22150 row shows warning 3901 and returns
                ' "".
                If rec.EOF Then
                    UserMessage.ShowWarning(LoadResString(3901))
                    Exit Function
                End If
            End While
        Else
            UserMessage.ShowWarning(LoadResString(3901))
            Exit Function
        End If

        Dim bFoundSp As Boolean
        Dim lSp As New System.Collections.ArrayList

        If bCont Then
            ' Selects code 27000 rows dated strictly after the cutoff, oldest first, with the date
            ' written into the SQL as a text literal.
            sSQL = "SELECT * FROM Journal WHERE PID = " & GLBPID & " AND Dato > '" & VB6.Format(dLsTime, "mm-dd-yyyy") & " " & VB6.Format(dLsTime, "hh:mm:ss") & "' and Kode = " & 27000 & " ORDER BY Dato"
            If rec.State <> ADODB.ObjectStateEnum.adStateClosed Then rec.Close()
            rec.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            bCont = False

            If Not rec.EOF Then

                ' Every RefTBID is collected in date order, and each one is printed below.
                While Not rec.EOF
                    lSPID = CInt(rec.Fields("ID").Value)
                    dLsTime = CDate(rec.Fields("Dato").Value)
                    prnPerioID = CInt(rec.Fields("RefTBID").Value)
                    bFoundSp = True
                    lSp.Add(prnPerioID)
                    rec.MoveNext()
                End While

            End If

        End If

        Dim objPerio As clsPerio

        If bFoundSp Then
            ' Each ID gets a new clsPerio and uses the same lRTB. If no 27000 rows were found,
            ' nothing is printed and "" is returned.
            For i = 0 To lSp.Count - 1
                prnPerioID = CInt(lSp(i))
                objPerio = New clsPerio
                Select Case ParodPrintType
                    Case clsUOPeriodontal.EnumParodPrintType.opEpicriseVisualTeeth
                        objPerio.PrintEpicriseVisualTeeth(prnPerioID, lRTB, bShowFurc1525, bViseu, varIntMissingTeeth)
                    Case Else
                        objPerio.PrintEpikrise(prnPerioID, lRTB, bShowFurc1525, bViseu, varIntMissingTeeth)
                End Select

                GLBLong = prnPerioID
                GLBLongEndo = lRTB
                ' The lookup uses lRTB, so every iteration produces the same name, and that name
                ' becomes the return value.
                PrintPerio = FinnSpesialist(lRTB)
                objPerio.Flush()
                objPerio = Nothing
            Next

        End If

        If rec.State <> ADODB.ObjectStateEnum.adStateClosed Then rec.Close()
        rec = Nothing

        CheckLogOutState()

    End Function

    ''' <summary>
    ''' The default of -1 is forwarded as is, and nothing in this routine catches errors.
    ''' </summary>
    Public Sub PrintParod(Optional ByVal lngPerioID As Integer = -1, Optional ByVal bShowFurc1525 As Boolean = True, Optional ByVal bViseu As Boolean = False, Optional ByVal varIntMissingTeeth As Object = Nothing)

        Dim objPerio As New clsPerio
        objPerio.PrintParod(lngPerioID, bShowFurc1525, bViseu, varIntMissingTeeth)
        objPerio.Flush()

        CheckLogOutState()

    End Sub
End Module
