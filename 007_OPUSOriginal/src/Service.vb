' Implements much of IClassicService by wrapping module routines and forms: number series, pay
' terminal lookup and setup, Norwegian insurance form printing, imaging software links, balance
' checks, audit setup and form factories. Many methods catch exceptions and show them with VisErr,
' returning Nothing, "" or False; those using On Error instead raise the error again with "OPUS"
' added. Pay terminal lookup reads PayTerminalLink for a business on this computer and maps the
' physical terminal's SupportedTermType to a name. When no link exists and the CAT client setting
' is "POSPay", it creates physical, logical and link rows from BusinessActor shop IDs. The Connect
' methods then act on that name. State is shared through module globals such as AdoCon, pubCID,
' OpusLang, objPas and pp.
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class Service
    Implements BusinessLogic.Interfaces.IClassicService

#Region " Subscription Functions "


    ''' <summary>
    ''' Passes the three arguments to HentOgSettNr unchanged, with Nothing and 0 for its last two
    ''' parameters, and returns its result.
    ''' </summary>
    Public Function GetAndSetLastInvoiceNoReceiptNo(ByVal typeOfNo As Short, ByVal onlyGet As Boolean, ByVal setValue As Integer) As Integer Implements BusinessLogic.Interfaces.IClassicService.GetAndSetLastInvoiceNoReceiptNo
        Return HentOgSettNr(typeOfNo, onlyGet, setValue, Nothing, 0)
    End Function
















    ''' <summary>
    ''' Returns the module string GLBString, or an empty string if reading it throws.
    ''' </summary>
    Function GetGLBString() As String Implements BusinessLogic.Interfaces.IClassicService.GetGLBString
        Try
            Return GLBString
        Catch ex As System.Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for GLBString2.
    ''' </summary>
    Function GetGLBString2() As String Implements BusinessLogic.Interfaces.IClassicService.GetGLBString2
        Try
            Return GLBString2
        Catch ex As System.Exception
            Return ""
        End Try
    End Function




    ''' <summary>
    ''' Resolves the pay terminal type for the active business on the active computer. A link row's
    ''' logical terminal leads to its physical terminal, whose SupportedTermType 0 to 4 maps to
    ''' None, POSPay, Spectra, BBS or Stralfors; any other code leaves "". For example, code 7
    ''' returns "" here but "Belrirex" from FindPayTerminalForBusiness. Any exception in either
    ''' branch gives "None".
    ''' </summary>
    <Obsolete("Obsolete due to scenario #3730 (OPUS 7.1)")> _
    Function FindPayTerminal() As String
        Dim activePT As Integer
        Dim sqlPT, sqlPTLA As String
        Dim retVal As Integer = 0
        Dim typeProg As String = ""
        Dim rtst As ADODB.Recordset

        Dim strBusID As String = [Global].OpusGlobal.Instance.ActiveBusiness.ActorID
        Dim strCompID As String = [Global].OpusGlobal.Instance.ActiveComputer.ComputerID
        sqlPTLA = "Select PTLogicalID From PayTerminalLink " _
            & "Where BusinessID = " & strBusID & " AND ComputerID = " & strCompID

        rtst = New ADODB.Recordset
        rtst.Open(sqlPTLA, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' EOF means no link row exists for this business and computer, which sends control to the
        ' setup branch.
        If Not rtst.EOF And rtst.Fields.Count > 0 Then
            Try
                activePT = rtst.Fields("PTLogicalID").Value
                rtst.Close()
                sqlPT = "	Select P.SupportedTermType " _
                    & "FROM PayTerminalPhysical P LEFT OUTER JOIN " _
                    & "PayTerminalLogical L ON P.PTPhysicalID = L.PTPhysicalID " _
                    & "WHERE(L.PTLogicalID = " & activePT.ToString & ")"
                rtst = New ADODB.Recordset
                rtst.Open(sqlPT, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ' The WHERE clause filters on the logical table, so a logical terminal without a
                ' physical row returns no record. Reading the field at EOF then throws, and the
                ' Catch returns "None".
                retVal = rtst.Fields("SupportedTermType").Value
                rtst.Close()
                Select Case retVal
                    Case 0
                        typeProg = "None"
                    Case 1
                        typeProg = "POSPay"
                    Case 2
                        typeProg = "Spectra"
                    Case 3
                        typeProg = "BBS"
                    Case 4
                        typeProg = "Stralfors"
                End Select
            Catch ex As Exception
                typeProg = "None"
            End Try
        Else
            ' Built, now new style pay term
            Try
                ' Setup runs only when the registry CAT client setting is "POSPay". Otherwise
                ' typeProg stays "", which ConnectPayTerminal treats like "None".
                If GetSetting("OPUS", "CAT", "CLIENT", "") = "POSPay" Then
                    Dim actualCOMID As String = [Global].OpusGlobal.Instance.ActiveBusiness.ActorID
                    Dim computerID As String = [Global].OpusGlobal.Instance.ActiveComputer.ComputerID
                    Dim strComputerName As String = [Global].OpusGlobal.Instance.ActiveComputer.ComputerName

                    Dim actualShopID As Integer = 0

                    ' The link-query recordset was left open on the EOF path, so it is closed
                    ' before rtst is reused.
                    rtst.Close()
                    Dim terminalID As Integer = CInt(GetSetting("OPUS", "CAT", "Terminal_ID", 0))

                    rtst = New ADODB.Recordset
                    rtst.Open("Select * From PayTerminalPhysical Where TerminalID=" & terminalID, AdoCon, _
                        ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                    ' Rows are created only when no physical terminal has this TerminalID. If one
                    ' exists, nothing is inserted and typeProg stays "".
                    If rtst.EOF Then
                        ' Insert Physical
                        sqlPT = "SELECT ActorID, CATType, CATShopID, CATTermID " _
                            & "FROM BusinessActor " _
                            & "WHERE (NOT (CATShopID IS NULL))"
                        Dim rst As ADODB.Recordset
                        rst = New ADODB.Recordset
                        rst.Open(sqlPT, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not rst.EOF Then


                            ' The new physical terminal is stored with SupportedTermType 1, which
                            ' maps to "POSPay" on later lookups, and allows up to 20 logical
                            ' terminals on this computer.
                            sqlPT = "INSERT INTO PayTerminalPhysical (TerminalID, SupportedTermType, Brand, Model, PTType, MaxLogTerminals, ComputerID, NetworkEnabled)" & Environment.NewLine
                            sqlPT = sqlPT & "VALUES (" & terminalID & ", 1, 'Payex', 'PP', 1, 20, " & computerID & ", 0)" & Environment.NewLine

                            AdoCon.Execute(sqlPT)

                            ' Hämta physical-ID
                            sqlPT = "SELECT MAX(PTPhysicalID) as nr FROM PayTerminalPhysical"
                            ' The new physical ID is read back as the highest PTPhysicalID in the
                            ' table.
                            rtst = New ADODB.Recordset
                            rtst.Open(sqlPT, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                            Dim actualPTPhyscialID As Integer = 0
                            If Not rtst.EOF Then
                                actualPTPhyscialID = IkkeNullTall(rtst.Fields("nr").Value)
                            End If
                            rtst.Close()

                            ' Each BusinessActor row with a positive CATShopID gets a logical
                            ' terminal under the one physical terminal, named after this computer,
                            ' with the shop ID as MerchantID. A link row ties it to that business
                            ' and computer. For example, two businesses with shop IDs 101 and 202
                            ' give two logical rows and two link rows.
                            While Not rst.EOF

                                If mod_Tekniker.BNum(rst.Fields("CATShopID").Value) > 0 Then
                                    actualShopID = CInt(mod_Tekniker.BNum(rst.Fields("CatShopID").Value))
                                    actualCOMID = CStr(mod_Tekniker.BNum(rst.Fields("ActorID").Value))

                                    ' Det finns ett virtuellt magnetkort, lägg till Payex-terminalen
                                    sqlPT = "INSERT INTO PayTerminalLogical (PTPhysicalID, Name, SubID, BusinessID, MerchantID)" & Environment.NewLine
                                    sqlPT = sqlPT & "VALUES (" & actualPTPhyscialID & ", '" & Replace(strComputerName, "'", "''") & "', 1, " & actualCOMID & "," & actualShopID & ")" & Environment.NewLine

                                    AdoCon.Execute(sqlPT)


                                    ' Hämta logical-ID
                                    sqlPT = "SELECT MAX(PTLogicalID) as nr FROM PayTerminalLogical"
                                    rtst = New ADODB.Recordset
                                    rtst.Open(sqlPT, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                                    Dim ActualPTLogicalID As Integer = 0
                                    If Not rtst.EOF Then
                                        ActualPTLogicalID = IkkeNullTall(rtst.Fields("nr").Value)
                                    End If
                                    rtst.Close()

                                    ' Lägg till logical-ID i kopplingstabellen
                                    sqlPT = "INSERT INTO PayTerminalLink ( BusinessID, PTLogicalID, ComputerID)" & Environment.NewLine
                                    sqlPT = sqlPT & "VALUES ("
                                    sqlPT = sqlPT & actualCOMID & ", " & ActualPTLogicalID & ", " & computerID & ")" & Environment.NewLine

                                    AdoCon.Execute(sqlPT)

                                End If

                                rst.MoveNext()
                            End While
                        End If


                        ' This runs even when no BusinessActor had a shop ID. Clearing the CAT
                        ' client setting stops the setup from running again on the next lookup,
                        ' and "None" is returned until the restart.
                        UI.General.UserMessage.ShowWarning("Innstillinger for betalingsterminal er endret, og programmet må startes på nytt for at endringer skal tre i kraft.")
                        SaveSetting("OPUS", "CAT", "CLIENT", "")
                        typeProg = "None"
                    End If
                End If
            Catch ex As Exception
                typeProg = "None"
            End Try
        End If
        ' Closes whichever recordset rtst last refers to if it is still open; every path reaches
        ' this line.
        If rtst.State = ADODB.ObjectStateEnum.adStateOpen Then rtst.Close()
        Return typeProg
    End Function



    ''' <summary>
    ''' Same lookup and setup as FindPayTerminal, but for the given business rather than the active
    ''' one, and mapping codes 0 to 9, adding Point, Verifone, Belrirex, Worldline and Swedbank Pay.
    ''' Codes outside 0 to 9 leave "". For example, a link to a logical terminal whose physical
    ''' terminal has SupportedTermType 8 returns "Worldline".
    ''' </summary>
    Function FindPayTerminalForBusiness(ByVal businessActorID As Integer) As String Implements BusinessLogic.Interfaces.IClassicService.FindPayTerminalForBusiness
        Dim activePT As Integer
        Dim sqlPT, sqlPTLA As String
        Dim retVal As Integer = 0
        Dim typeProg As String = ""
        Dim rtst As ADODB.Recordset

        Dim strCompID As String = [Global].OpusGlobal.Instance.ActiveComputer.ComputerID
        sqlPTLA = "Select PTLogicalID From PayTerminalLink " _
            & "Where BusinessID = " & businessActorID.ToString & " AND ComputerID = " & strCompID

        rtst = New ADODB.Recordset
        rtst.Open(sqlPTLA, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' With no link row for businessActorID on this computer, control falls to the POSPay setup
        ' branch.
        If Not rtst.EOF And rtst.Fields.Count > 0 Then
            Try
                activePT = rtst.Fields("PTLogicalID").Value
                rtst.Close()
                sqlPT = "	Select P.SupportedTermType " _
                    & "FROM PayTerminalPhysical P LEFT OUTER JOIN " _
                    & "PayTerminalLogical L ON P.PTPhysicalID = L.PTPhysicalID " _
                    & "WHERE(L.PTLogicalID = " & activePT.ToString & ")"
                rtst = New ADODB.Recordset
                rtst.Open(sqlPT, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ' If the join yields no row, this read fails and the Catch sets "None".
                retVal = rtst.Fields("SupportedTermType").Value
                rtst.Close()
                Select Case retVal
                    Case 0
                        typeProg = "None"
                    Case 1
                        typeProg = "POSPay"
                    Case 2
                        typeProg = "Spectra"
                    Case 3
                        typeProg = "BBS"
                    Case 4
                        typeProg = "Stralfors"
                    Case 5
                        typeProg = "Point"
                    Case 6
                        typeProg = "Verifone"
                    Case 7
                        typeProg = "Belrirex"
                    Case 8
                        typeProg = "Worldline"
                    Case 9
                        typeProg = "Swedbank Pay"
                End Select
            Catch ex As Exception
                typeProg = "None"
            End Try
        Else
            ' Built, now new style pay term
            Try
                ' Without the "POSPay" client setting the result is "", which
                ' ConnectPayTerminalForBusiness accepts as no terminal.
                If GetSetting("OPUS", "CAT", "CLIENT", "") = "POSPay" Then
                    Dim computerID As String = [Global].OpusGlobal.Instance.ActiveComputer.ComputerID
                    Dim strComputerName As String = [Global].OpusGlobal.Instance.ActiveComputer.ComputerName

                    Dim actualShopID As Integer = 0

                    ' Closes the still-open link-query recordset before rtst points to a new one.
                    rtst.Close()
                    Dim terminalID As Integer = CInt(GetSetting("OPUS", "CAT", "Terminal_ID", 0))

                    rtst = New ADODB.Recordset
                    rtst.Open("Select * From PayTerminalPhysical Where TerminalID=" & terminalID, AdoCon, _
                        ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                    ' A physical terminal already registered with this TerminalID means nothing is
                    ' created and "" is returned.
                    If rtst.EOF Then
                        ' Insert Physical
                        sqlPT = "SELECT ActorID, CATType, CATShopID, CATTermID " _
                            & "FROM BusinessActor " _
                            & "WHERE (NOT (CATShopID IS NULL))"
                        Dim rst As ADODB.Recordset
                        rst = New ADODB.Recordset
                        rst.Open(sqlPT, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not rst.EOF Then


                            ' The physical terminal gets type 1, which the lookup above maps to
                            ' "POSPay".
                            sqlPT = "INSERT INTO PayTerminalPhysical (TerminalID, SupportedTermType, Brand, Model, PTType, MaxLogTerminals, ComputerID, NetworkEnabled)" & Environment.NewLine
                            sqlPT = sqlPT & "VALUES (" & terminalID & ", 1, 'Payex', 'PP', 1, 20, " & computerID & ", 0)" & Environment.NewLine

                            AdoCon.Execute(sqlPT)

                            ' Hämta physical-ID
                            sqlPT = "SELECT MAX(PTPhysicalID) as nr FROM PayTerminalPhysical"
                            ' The highest PTPhysicalID is taken as the row just inserted, and
                            ' every logical terminal in the loop hangs under it.
                            rtst = New ADODB.Recordset
                            rtst.Open(sqlPT, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                            Dim actualPTPhyscialID As Integer = 0
                            If Not rtst.EOF Then
                                actualPTPhyscialID = IkkeNullTall(rtst.Fields("nr").Value)
                            End If
                            rtst.Close()

                            While Not rst.EOF

                                If mod_Tekniker.BNum(rst.Fields("CATShopID").Value) > 0 Then
                                    actualShopID = CInt(mod_Tekniker.BNum(rst.Fields("CatShopID").Value))
                                    ' Every BusinessActor with a shop ID gets its own logical
                                    ' terminal and link row, not only businessActorID.
                                    Dim actualBusinessActorID As Integer = CInt(mod_Tekniker.BNum(rst.Fields("ActorID").Value))

                                    ' Det finns ett virtuellt magnetkort, lägg till Payex-terminalen
                                    sqlPT = "INSERT INTO PayTerminalLogical (PTPhysicalID, Name, SubID, BusinessID, MerchantID)" & Environment.NewLine
                                    sqlPT = sqlPT & "VALUES (" & actualPTPhyscialID & ", '" & Replace(strComputerName, "'", "''") & "', 1, " & actualBusinessActorID & "," & actualShopID & ")" & Environment.NewLine

                                    AdoCon.Execute(sqlPT)


                                    ' Hämta logical-ID
                                    sqlPT = "SELECT MAX(PTLogicalID) as nr FROM PayTerminalLogical"
                                    ' Likewise, the highest PTLogicalID is taken as the logical
                                    ' row just added, and the link row uses it.
                                    rtst = New ADODB.Recordset
                                    rtst.Open(sqlPT, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                                    Dim actualPTLogicalID As Integer = 0
                                    If Not rtst.EOF Then
                                        actualPTLogicalID = IkkeNullTall(rtst.Fields("nr").Value)
                                    End If
                                    rtst.Close()

                                    ' Lägg till logical-ID i kopplingstabellen
                                    sqlPT = "INSERT INTO PayTerminalLink ( BusinessID, PTLogicalID, ComputerID)" & Environment.NewLine
                                    sqlPT = sqlPT & "VALUES ("
                                    sqlPT = sqlPT & actualBusinessActorID & ", " & actualPTLogicalID & ", " & computerID & ")" & Environment.NewLine

                                    AdoCon.Execute(sqlPT)

                                End If

                                rst.MoveNext()
                            End While
                        End If


                        ' The user is told to restart, and the cleared client setting keeps this
                        ' branch from running again.
                        UI.General.UserMessage.ShowWarning("Innstillinger for betalingsterminal er endret, og programmet må startes på nytt for at endringer skal tre i kraft.")
                        SaveSetting("OPUS", "CAT", "CLIENT", "")
                        typeProg = "None"
                    End If
                End If
            Catch ex As Exception
                typeProg = "None"
            End Try
        End If
        ' Closes the last recordset held in rtst if it is still open.
        If rtst.State = ADODB.ObjectStateEnum.adStateOpen Then rtst.Close()
        Return typeProg
    End Function









#End Region

#Region " UI Functions: General Config Area "





















    ''' <summary>
    ''' Delegates to OpenCTakt.
    ''' </summary>
    Sub OpenCtaktLink() Implements BusinessLogic.Interfaces.IClassicService.OpenCtaktLink
        OpenCTakt()
    End Sub





#End Region

#Region " Norw. Node "
    ''' <summary>
    ''' Returns False only when the user answers No. The question is asked only when OpusLang is 2,
    ''' objPas.Code1 is positive, and the age is 25, 40 or 65; in every other case the result is
    ''' True.
    ''' </summary>
    Private Function OralHealthMsg() As Boolean
        Dim RetVal As Boolean = True

        If OpusLang = 2 AndAlso objPas.Code1 > 0 Then
            ' Age is the difference of the two calendar years, ignoring month and day. A patient
            ' born 40 calendar years ago counts as 40 even before this year's birthday.
            Dim age As Short = CType(VB6.Format(Today, "YYYY"), Double) - CType(VB6.Format(objPas.PasFDato, "YYYY"), Double)
            Select Case age
                Case 25, 40, 65
                    If UI.General.UserMessage.ShowQuestion(LoadResString(2719) & " " & _
                        age & "! " & _
                        LoadResString(2720)) = System.Windows.Forms.DialogResult.No Then
                        RetVal = False
                    End If
            End Select
        End If

        Return RetVal
    End Function




#End Region


#Region " Printing Norwegian IA forms "




#End Region

#Region " UI Functions: Materials from doctor's certificates "


#End Region

#Region " Dentigroup Functions "

    ''' <summary>
    ''' Returns Svensk.TestDGXL's result.
    ''' </summary>
    Function TestDentiGroup() As Boolean Implements BusinessLogic.Interfaces.IClassicService.TestDentiGroup
        Dim Result As Boolean = Svensk.TestDGXL()
        Return Result
    End Function

    ''' <summary>
    ''' Export errors are shown through VisErr, not thrown.
    ''' </summary>
    Sub ExportDG() Implements BusinessLogic.Interfaces.IClassicService.ExportDG
        Try
            ExportDGXL()
        Catch ex As System.Exception
            VisErr(ex)
        End Try
    End Sub


#End Region

#Region " Subscription Functions "





#End Region

#Region " Audit Logging Functions "

    ''' <summary>
    ''' Initialises Audit on the shared connection and returns True. Any error is raised again with
    ''' "OPUS" added to its description.
    ''' </summary>
    Function IniAudit() As Boolean Implements BusinessLogic.Interfaces.IClassicService.IniAudit
        On Error GoTo ErrorHandler
        Audit.Init(AdoCon)
        ' Returning here keeps execution from falling into ErrorHandler, so the handler runs only
        ' after an error.
        Return True

ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function



#End Region

#Region "Other Report Functions"








#End Region

#Region " Export Functions "

    ''' <summary>
    ''' Returns Nothing in every case, because frmOpusExport is never given a form.
    ''' </summary>
    Function GetOpusExportForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetOpusExportForm
        Dim frmOpusExport As Form = Nothing
        Return frmOpusExport
    End Function

#End Region

#Region "Audit"




#End Region

#Region "Reports"



#End Region

#Region "Announcement"



#End Region



    ''' <summary>
    ''' Maps the terminal name for the business to a Boolean. POSPay or Spectra starts the client
    ''' through TestCAT and returns True; None or "" returns True; any other name, such as
    ''' "Verifone", returns False. After an exception the error is shown and the unassigned result
    ''' is the Boolean default, False.
    ''' </summary>
    Function ConnectPayTerminalForBusiness(ByVal businessActorID As Integer) As Boolean Implements BusinessLogic.Interfaces.IClassicService.ConnectPayTerminalForBusiness

        Try

            Dim typeProg As String = FindPayTerminalForBusiness(businessActorID)
            If typeProg = "POSPay" Or typeProg = "Spectra" Then
                ' TestCAT runs only while pp is Nothing, so repeated calls do not start the client
                ' again; its result is ignored here.
                If pp Is Nothing Then
                    TestCAT(typeProg)
                End If
                Return True
            ElseIf typeProg = "None" Or typeProg = "" Then
                ' No terminal, or an unknown result from the lookup, still counts as a successful
                ' connect.
                Return True
            Else
                Return False
            End If

        Catch ex As System.Exception
            VisErr(ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing for POSPay, Spectra, None and "", and also when activeBusinessChanged is
    ''' False, leaving currentTerminal untouched. FindPayTerminal yields only None, POSPay, Spectra,
    ''' BBS, Stralfors or "", so only BBS and Stralfors reach the branch that builds a new terminal.
    ''' </summary>
    <Obsolete("Obsolete due to scenario #3730 (OPUS 7.1)")> _
    Function ConnectPayTerminal(ByVal activeBusinessChanged As Boolean, ByRef currentTerminal As BusinessLogic.Entities.PayTerminal) As BusinessLogic.Entities.PayTerminal Implements BusinessLogic.Interfaces.IClassicService.ConnectPayTerminal
        Dim retVal As BusinessLogic.Entities.PayTerminal = Nothing

        Try

            Dim typeProg As String = FindPayTerminal() 'fn uses LinkFields - which also is checked.
            If typeProg = "POSPay" Or typeProg = "Spectra" Then
                If pp Is Nothing Then
                    TestCAT(typeProg)
                    retVal = Nothing ' this is used to indicate to the UI that an old type of pay term is connected
                End If

            ElseIf typeProg = "None" Or typeProg = "" Then
                retVal = Nothing ' used to indicate that there is no pay term or an old type of pay term connected
            Else

                ' currentTerminal is ByRef, so the caller's variable is set to Nothing here.
                ' objPayTerminal is cleared with it, and the old terminal is closed first only if
                ' its state is connected.
                If activeBusinessChanged Then
                    ' Close current pay terminal
                    If Not currentTerminal Is Nothing Then
                        If currentTerminal.State = BusinessLogic.Entities.PayTerminalBase.PayTerminalState.opusPayTerminal_ConnectedConcrete Then
                            currentTerminal.Close()
                        End If
                        currentTerminal = Nothing
                        objPayTerminal = Nothing
                    End If
                    ' Create new pay terminal. This is done as a common function in  BusinessLogic.Controllers.PayTerminalController.CreatePayTerminal
                    retVal = BusinessLogic.Controllers.PayTerminalController.CreatePayTerminal([Global].OpusGlobal.Instance.ActiveBusiness.ActorID, [Global].OpusGlobal.Instance.ActiveCustomer.ActorID, Nothing)
                    ' Open pay terminal
                    If retVal.Open() <> 0 Then
                        ' A non-zero result from Open is treated as failure, and the later status
                        ' checks are skipped.
                        MsgBox(ProjectResources.PayTerminal_ErrorConnectingToConfiguredPayTerminal)
                    Else
                        ' Pending window messages are processed before the error code, status and
                        ' state are read.
                        Application.DoEvents()
                        ' Inform the user of error or non error connecting to the pay terminal.
                        If retVal.getLastErrorCode > 0 Then
                            Dim msg As String = retVal.getLastErrorText
                            msg = "Error connecting to pay terminala; " & msg
                            MsgBox(msg)
                        End If
                        If retVal.Status <> BusinessLogic.Entities.PayTerminalBase.opusPayTerminalResult.opusPayResult_Successful Then
                            MsgBox("Error opening pay terminal")
                        End If
                        If retVal.State <> BusinessLogic.Entities.PayTerminalBase.PayTerminalState.opusPayTerminal_ConnectedConcrete Then
                            MsgBox("Error opening pay terminal")
                        End If
                    End If


                End If
            End If

        Catch ex As System.Exception
            VisErr(ex)
        End Try
        ' The created terminal is returned even after a message reported a problem, so its State
        ' shows whether it connected.
        Return retVal
    End Function
    ''' <summary>
    ''' Opens Journal.DefInstance sized to the MDI parent's client area, but only when a customer is
    ''' selected. Otherwise, or on error, the result is Nothing.
    ''' </summary>
    Function OpenDentalRecord(ByVal mdiParentClientSize As System.Drawing.Size) As Form Implements BusinessLogic.Interfaces.IClassicService.OpenDentalRecord
        Try
            OpenDentalRecord = Nothing
            If CheckIfActorIsSelected(Data.Main.ActorType.cust) Then

                OpenDentalRecord = Journal.DefInstance(mdiParentClientSize.Width, mdiParentClientSize.Height)

            End If
            Return OpenDentalRecord
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function


    Sub PrintIA052210() Implements BusinessLogic.Interfaces.IClassicService.PrintIA052210
        SkrivNoTrygdSoknadStonadBidrag(0)
    End Sub

    Function StartDentiGroup(ByVal handle As Integer) As Boolean Implements BusinessLogic.Interfaces.IClassicService.StartDentiGroup
        Svensk.StartDGXL(handle)
    End Function

    ''' <summary>
    ''' Sets GlbCtakt to True when CtaktExe returns a non-empty path and False for "", then returns
    ''' the path. If CtaktExe throws, GlbCtakt is unchanged and Nothing is returned.
    ''' </summary>
    Function GetCTaktPath() As String Implements BusinessLogic.Interfaces.IClassicService.GetCTaktPath
        Try
            Dim tmpPath As String = modCtakt.CtaktExe()
            If tmpPath = "" Then
                GlbCtakt = False
            Else
                GlbCtakt = True
            End If
            Return tmpPath
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern, using DenToolPath and GlbDenTool.
    ''' </summary>
    Function GetDenToolPath() As String Implements BusinessLogic.Interfaces.IClassicService.GetDenToolPath
        Try
            Dim tmp As String = Dentool.DenToolPath()
            If tmp = "" Then
                GlbDenTool = False
            Else
                GlbDenTool = True
            End If
            Return tmp
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deletes one Journal row by ID after three steps: a confirmation, a check number, and the ID
    ''' itself. Each delete increases a per-day counter in the registry and sets GLBJrOppdatert to
    ''' 0. Stopping at any step leaves the table unchanged.
    ''' </summary>
    Sub DeleteRowFromRecord() Implements BusinessLogic.Interfaces.IClassicService.DeleteRowFromRecord
        Try
            If UI.General.UserMessage.ShowQuestion(LoadResString(2484) & vbCrLf & LoadResString(2485)) = System.Windows.Forms.DialogResult.Yes Then
                Dim NewCode As Short
                Dim NewMSg As Double
                Dim CMsg As String
                Dim JID As Integer

                ' The counter's key is today's OLE date as a Long, so each day starts again from
                ' the default "0".
                NewCode = GetSetting("Ret", "System", CLng(Today.ToOADate), "0")


                ' The prompt shows pubCID times 2. Val turns a non-numeric pubCID into 0.
                NewMSg = InputBox(LoadResString(2486) & vbCrLf & vbCrLf & LoadResString(2487) & (Val(pubCID) * 2))
                ' The expected answer is pubCID times 2 times today's OLE date value. For example,
                ' with pubCID "5" on a day whose OLE value is N, only 10 times N passes. An empty
                ' or non-numeric entry fails the conversion to Double and ends in the Catch.
                If NewMSg <> (Val(pubCID) * 2) * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
                    UI.General.UserMessage.ShowWarning(LoadResString(2492))
                    Exit Sub
                End If

                CMsg = InputBox(LoadResString(2488), LoadResString(2489))
                ' An empty entry, including Cancel, stops without deleting.
                If CMsg = "" Then Exit Sub

                If IsNumeric(CMsg) Then
                    JID = CMsg
                    modODBC.sqlExecute("DELETE FROM Journal WHERE ID = " & JID, 0, True)
                    NewCode = NewCode + 1
                    SaveSetting("Ret", "System", CLng(Today.ToOADate), NewCode)
                    UI.General.UserMessage.ShowInformation(LoadResString(2490))
                    GLBJrOppdatert = 0
                Else
                    UI.General.UserMessage.ShowWarning(LoadResString(2491))

                End If
            End If
        Catch ex As System.Exception
            VisErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns LoadGlbXRayLinks's result, or "" after showing an error.
    ''' </summary>
    Function IniImagingSoftware() As String Implements BusinessLogic.Interfaces.IClassicService.IniImagingSoftware
        Try
            Return LoadGlbXRayLinks()
        Catch ex As System.Exception
            VisErr(ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Tests the payment client named by the registry CAT Client setting, including an empty one.
    ''' If TestCAT fails, a critical message names the client.
    ''' </summary>
    Sub IniCAT() Implements BusinessLogic.Interfaces.IClassicService.IniCAT
        Try
            Dim sTypProg As String
            sTypProg = GetSetting("OPUS", "CAT", "Client", "")
            If Not TestCAT(sTypProg) Then
                MsgBox("Problem starting " & sTypProg & " Client" & vbCrLf & _
                       "Check payment terminal settings for this computer", MsgBoxStyle.Critical, sTypProg)
            End If
        Catch ex As System.Exception
            VisErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only for the President economy type are the accounts loaded for pubCID and their SieXML flag
    ''' returned; otherwise, and on error, the result is False.
    ''' </summary>
    Public Function GetUsingOfSIEXML() As Boolean Implements BusinessLogic.Interfaces.IClassicService.GetUsingOfSIEXML

        Try
            Dim usingOfSie As Boolean = False
            If IsEconomyTypePresident() Then
                Dim Accounts As New clsAccounts
                Accounts.GetByAccountingID(pubCID)
                usingOfSie = Accounts.SieXML
            End If
            Return usingOfSie
        Catch ex As System.Exception
            VisErr(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Delegates to StartDenTool with 0.
    ''' </summary>
    Sub OpenDentool() Implements BusinessLogic.Interfaces.IClassicService.OpenDentool
        StartDenTool(0)
    End Sub

    ''' <summary>
    ''' Prints rptTilbud built from ds with the PRINTTYPE_DRABEVIK print type. Failures are shown, not
    ''' thrown.
    ''' </summary>
    Sub PrintTilbud(ByVal ds As System.Data.DataSet)
        Try
            UI.General.PrintUI.PrintReport(New rptTilbud(ds), UI.General.PrintType.PRINTTYPE_DRABEVIK)
        Catch ex As System.Exception
            VisErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The Tag is read right after construction, so the branch depends on the Tag a new frmAbonn
    ''' starts with. Only with "1" is the form filled with active subscriptions. Either way it is
    ''' returned with Tag "0", the mirror of GetChildDentalCareForm.
    ''' </summary>
    Function GetSESubscriptionForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetSESubscriptionForm
        Try

            Dim f As New frmAbonn
            If f.Tag = "1" Then
                f.Tag = "0"
                f.IniForm()
                f.chkAktiv.CheckState = CheckState.Checked
                f.FillAbGrid()

            Else
                f.Tag = "0"
            End If
            Return f
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try

    End Function

    Sub PrintIA050620_09() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050620_09
        SkrivNoTrygdSkjema09(0, True, False, "")
    End Sub

    Sub PrintIA130008() Implements BusinessLogic.Interfaces.IClassicService.PrintIA130008
        SkrivNoTrygdSoknadYrkesskade(0)
    End Sub

    ''' <summary>
    ''' The link is chosen by the name of GlbXRayLink(0), and each match is sent "X" through that
    ''' link's own call. Names not listed do nothing.
    ''' </summary>
    Sub CloseImagingSoftware(ByVal handle As Integer, ByVal v8Hybrid As Boolean, ByVal idx As Integer) Implements BusinessLogic.Interfaces.IClassicService.CloseImagingSoftware
        Dim Name As String = GlbXRayLink(0).Name
        Select Case Name
            Case XRayLinkName(5)
                StoppDigident()

            Case XRayLinkName(10)
                Dimaxis.SendMessage(handle, "X")

            Case XRayLinkName(14)
                VisiQuick.VQMessage(handle, "X", True)

            Case XRayLinkName(3)
                CDR.SendMessage(handle, v8Hybrid, "X")

            Case XRayLinkName(8)
                clsDentalEye2.SendMessage(handle, True, "X")
        End Select
    End Sub

    ''' <summary>
    ''' Starts StartNorrador with the window handle and the hybrid flag. Errors are shown, not thrown.
    ''' </summary>
    Sub OpenImagingSoftware(ByVal handle As Integer, ByVal v8Hybrid As Boolean, ByVal idx As Integer) Implements BusinessLogic.Interfaces.IClassicService.OpenImagingSoftware
        Try
            StartNorrador(handle, 0, v8Hybrid, "", True)
        Catch ex As System.Exception
            VisErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns GetCompensationSumTVR2008 for the two values unchanged.
    ''' </summary>
    Function GetDentalCompensationSumTVR2008(ByVal ingKarens As Double, ByVal karens As Double) As Double Implements BusinessLogic.Interfaces.IClassicService.GetDentalCompensationSumTVR2008
        Return GetCompensationSumTVR2008(ingKarens, karens)
    End Function


    ''' <summary>
    ''' The flag is set in the initializer, so it is in place before the caller shows the form.
    ''' </summary>
    Function GetClaimFK_FK65Plus_Patient() As Form Implements BusinessLogic.Interfaces.IClassicService.GetClaimFK_FK65Plus_Patient
        Try
            Return New Utestående With {.ShowClaimFK_FK65Plus_Patient = True}
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern, passing isStartedFromElderix to the outstanding survey form.
    ''' </summary>
    Function GetOutstandingSurvey(ByVal isStartedFromElderix As Boolean) As Form Implements BusinessLogic.Interfaces.IClassicService.GetOutstandingSurvey
        Try
            Return New Utestående With {.IsStartedFromElderix = isStartedFromElderix}
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The Elderix flag is set in the initializer, before the caller shows the form, so it is already
    ''' in place when the form loads.
    ''' </summary>
    Public Function GetTurnOverSurveyForm(ByVal isStartedFromElderix As Boolean) As Form _
        Implements BusinessLogic.Interfaces.IClassicService.GetTurnOverSurveyForm
        Try
            Return New frmOmsetn With {.IsStartedFromElderix = isStartedFromElderix}
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Does nothing unless OKToOpenBalance allows loadType. With loadType 3 and OpusLang 0 the
    ''' balance is saved through Lagre without a form. Otherwise dtmDate is set to invoiceDueDate
    ''' and the form is shown modeless. Errors are raised again with "OPUS" added.
    ''' </summary>
    Sub OpenInitialBalance(ByVal frmParent As System.Windows.Forms.Form, ByVal loadType As Short, ByVal invoiceDueDate As Date) Implements BusinessLogic.Interfaces.IClassicService.OpenInitialBalance
        On Error GoTo ErrorHandler

        'Kontrollerar om ingående saldo kan öppnas
        If Not OKToOpenBalance(loadType) Then Exit Sub
        With Balanse.DefInstance

            .LoadType = loadType
            If loadType = 3 And OpusLang = 0 Then
                .Lagre()
            Else
                .dtmDate = invoiceDueDate
                .Show()
            End If
        End With
        Exit Sub

ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub

    ''' <summary>
    ''' Same checks as the overload above, but the form is shown modal, owned by frmParent, and no
    ''' date is set.
    ''' </summary>
    Sub OpenInitialBalance(ByVal frmParent As System.Windows.Forms.Form, ByVal loadType As Short) Implements BusinessLogic.Interfaces.IClassicService.OpenInitialBalance
        On Error GoTo ErrorHandler

        'Kontrollerar om ingående saldo kan öppnas
        If Not OKToOpenBalance(loadType) Then Exit Sub
        With Balanse.DefInstance

            .LoadType = loadType
            If loadType = 3 And OpusLang = 0 Then
                .Lagre()
            Else
                .ShowDialog(frmParent)
            End If
        End With
        Exit Sub

ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub

    ''' <summary>
    ''' Decides whether a balance of loadType may be opened. Types 3, 4 and 6 have checks, and any
    ''' other type is allowed. Errors are raised again with "OPUS" added.
    ''' </summary>
    Function OKToOpenBalance(ByVal loadType As Short) As Boolean Implements BusinessLogic.Interfaces.IClassicService.OKToOpenBalance
        On Error GoTo ErrorHandler
        Dim CheckOK As Boolean = False


        Select Case loadType
            Case 3 'Ingående saldo
                ' OpusLang 0 always allows it, and 1 defers to SlutBehOK and shows message 2498 on
                ' refusal. Any other value leaves False.
                Select Case OpusLang
                    Case 0 'Frisk
                        CheckOK = True
                    Case 1
                        Dim StartOnly As Boolean = False
                        Dim Reason As Short = 0
                        If SlutBehOK(StartOnly, Reason) Then
                            CheckOK = True
                        Else
                            UI.General.UserMessage.ShowInformation(LoadResString(2498))
                        End If

                End Select

            ' The patient counts as 65 from 1 January of the birth year plus 65. A negative day
            ' difference means that date has passed, and the user is warned and may decline. On
            ' that exact day the difference is 0, so neither this check nor the one for type 6
            ' asks.
            Case 4 'Ingående högkostnadsskydd
                'Kontrollerar om pasienten är över 65 år
                If DateDiff("d", Date.Now, DateAdd("YYYY", 65, MakeDate(Year(objPas.PasFDato), "01", "01"))) < 0 Then
                    If Val(MsgBox("Patienten är över 65 år." & vbCrLf & "Vid behandling med fördelning 'Ä' ska alternativet 'Ingående högkostnadsskydd 65+' användas." & vbCrLf & "Vill du fortsätta?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Exclamation)) = MsgBoxResult.No Then
                        Return False
                    End If
                    CheckOK = True
                Else
                    CheckOK = True
                End If


            ' A positive day difference means 1 January of the 65th year is still ahead. The
            ' warning defaults to No, and No returns False.
            Case 6 'Ingående karensbelopp
                'Kontrollerar om pasienten är under 65 år
                If DateDiff("d", Date.Now, DateAdd("YYYY", 65, MakeDate(Year(objPas.PasFDato), "01", "01"))) > 0 Then
                    If UI.General.UserMessage.ShowWarningQuestion("Patienten är inte 65 år." & vbCrLf & "Vid all behandling ska alternativet 'Ingående karensbelopp' användas." & vbCrLf & "Vill du fortsätta?", MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Return False
                    End If
                    CheckOK = True
                Else
                    CheckOK = True
                End If


            Case Else
                CheckOK = True

        End Select

        ' Returning here keeps the success path out of ErrorHandler.
        Return CheckOK

ErrorHandler:
        Err.Description &= vbCrLf & "OPUS"
        Call Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function

    ''' <summary>
    ''' Passes the IDs and amount to DivideOpusPayment with the auto-read settings, using 0, 0 and
    ''' False for the remaining parameters.
    ''' </summary>
    Public Sub DoDividePayment(ByVal recordID As Long, ByVal amount As Double, ByVal code As Long, ByVal triggerRecordID As Long, ByVal invoiceID As Long) Implements BusinessLogic.Interfaces.IClassicService.DoDividePayment
        Rallavik.AutoReader.modDividePayment.DivideOpusPayment(GetAutoReadSettings(), recordID, amount, code, triggerRecordID, invoiceID, 0, 0, False)
    End Sub

    ''' <summary>
    ''' When abonnemang is True the form is never returned. The "Schablon" distribution is selected
    ''' and the debit is run directly with dialogs suppressed, and the result is Nothing. Otherwise
    ''' the form is returned with ID 0 for the caller to show.
    ''' </summary>
    Function GetSETVRForm(ByVal abonnemang As Boolean) As System.Windows.Forms.Form Implements OPUS.BusinessLogic.Interfaces.IClassicService.GetSETVRForm

        Dim frmTVR As FKassen
        Dim i As Integer

        Try

            frmTVR = New FKassen
            ' Presetting the return variable to Nothing is what the subscription path returns.
            GetSETVRForm = Nothing

            frmTVR.ID = 0

            If abonnemang Then
                frmTVR.bIkkeVisDialog = True
                For i = 0 To frmTVR.cboFordelning.Items.Count - 1
                    ' If no item has ItemData 7, the selection is left as it was and the debit
                    ' still runs.
                    If VB6.GetItemData(frmTVR.cboFordelning, i) = 7 Then 'Schablon
                        frmTVR.cboFordelning.SelectedIndex = i
                        Exit For
                    End If
                Next i
                frmTVR.cmdDebiter_Click(New Object, New System.EventArgs)
            Else
                'Ikke abonnemang
                GetSETVRForm = frmTVR
            End If

            ' Only the local reference is cleared; the form already assigned to the return value
            ' is still returned.
            frmTVR = Nothing

        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Mirror of GetSESubscriptionForm: children's data is loaded only when the new form's Tag is
    ''' "0", and the form is returned with Tag "1".
    ''' </summary>
    Function GetChildDentalCareForm() As Form Implements BusinessLogic.Interfaces.IClassicService.GetChildDentalCareForm
        Try

            Dim f As New frmAbonn
            If f.Tag = "0" Then
                f.Tag = "1"

                f.IniForm()
                f.HentDataBarn()

            Else
                f.Tag = "1"
            End If
            Return f
        Catch ex As System.Exception
            VisErr(ex)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The 2010 and 2009 forms both use SkrivNoSamleregning09 and differ only in the insurance
    ''' system passed.
    ''' </summary>
    Sub PrintIA050622_10() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050622_10
        SkrivNoSamleregning09(0, True, Norsk.OpusNInsuranceSystem.IS2010, "")
    End Sub

    Sub PrintIA050622_09() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050622_09
        SkrivNoSamleregning09(0, True, Norsk.OpusNInsuranceSystem.IS2009, "")
    End Sub

    Sub PrintIA050622() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050622
        SkrivNoSamleregning08(0, True, "")
    End Sub

    Sub PrintIA050618() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050618
        SkrivNoSamleregning(0, True)
    End Sub

    Sub PrintIA050614() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050614
        SkrivNoTrygdRegnAnnen(0, True)
    End Sub
    Sub PrintIA050620() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050620
        SkrivNoTrygdSkjema08(0, True, False, "")
    End Sub

    Sub PrintIA050612() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050612
        SkrivNoTrygdSkjema(0, True)
    End Sub

    Sub PrintIA050616() Implements BusinessLogic.Interfaces.IClassicService.PrintIA050616
        SkrivNoTrygdRegnOrto(0, True)
    End Sub

    ''' <summary>
    ''' Passes every argument to RollBackTVR and returns its result.
    ''' </summary>
    Function RollBackTVR2008(ByVal recordID As Long, ByVal seClaimMessageID As Long, ByVal RID As Integer, ByVal insuranceSystem As Integer, ByVal sendReverseClaim As Boolean) As Boolean Implements BusinessLogic.Interfaces.IClassicService.RollBackTVR2008
        Return RollBackTVR(recordID, seClaimMessageID, RID, insuranceSystem, sendReverseClaim)
    End Function

End Class
