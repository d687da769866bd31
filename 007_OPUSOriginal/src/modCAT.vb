Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.[Global]
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Card terminal support: checks reachability, registers PosPay and Spectra payments with one CAT
''' row per attempt, and prints card receipts from that row. State passes through module-level
''' globals, so calls depend on each other.
''' </summary>
Partial Module modCAT
    Public GLBCardOK As Boolean
    Public GLBCardReceipt As String
    Public GLBCardRecordNo As Integer 'Record number in CAT table
    ''' <summary>
    ''' 1 = PosPay, 2 = Spectra, 0 = not linked or lookup failed; set only by PayTerminalValidation.
    ''' </summary>
    Private GLBPayTerminalType As Integer
    Private GLBPayTerminalID As Integer
    Private GLBPayTerminalShopID As Integer
    ''' <summary>
    ''' Shared PosPay instance. TestCAT("POSPay") creates it and sets it back to Nothing when the
    ''' device is not idle or Init fails. RegCAT relies on it being set.
    ''' </summary>
    Public pp As OpusPosPay
    ''' <summary>
    ''' Selects which receipts PrintCAT and PrintMiniCAT print; both set it back to CatBothReceipts
    ''' after printing.
    ''' </summary>
    Public GLBCardReceiptType As SpectraReceiptType

    Public Enum SpectraReceiptType
        CatBothReceipts
        CatOnlyCustomerReceipt
        CatOnlyShopReceipt
    End Enum

    ''' <summary>
    ''' RegCAT and TestCAT compare results from OpusPosPay.Init, OpusPosPay.Purchase/Refund and
    ''' OpusSpectra.Purchase against these members by underlying value (ppSuccess = 0, ppFailure =
    ''' 1). Reordering them changes which results count as success.
    ''' </summary>
    Public Enum ppResultType
        ppSuccess
        ppFailure
    End Enum



    Function PayTerminalValidation() As Boolean
        '---------------------------------------------------
        'The idea is that each business is linked to a logical pay terminal 
        'which is linked to a pay terminal. Only the logical terminal number
        'is unique (across all businesses) and saved in PayTerminalLink table. 
        'And for each business-pay terminal link following values are retrieved:
        ' a) GLBPayTerminalType  = type incl. pay terminal number (Spectra/Pospay)
        ' b) GLBPayTerminalID    = Terminal ID as used in pay terminal software
        ' c) GLBPayTerminalShopID= ShopID used at pay terminal.
        '
        'GLBPayTerminalType =0 indicates: not linked or some other problem.
        '---------------------------------------------------
        '
        Dim IREC As ADODB.Recordset = New ADODB.Recordset
        Dim sSQL As String
        Dim nLogicalTerminalNbr As Integer
        Dim Out As Boolean = True
        Dim nBusinessID As Integer
        Dim nComputerID As Integer

        '-----Nullstill variabler i modulen
        GLBPayTerminalType = 0
        GLBPayTerminalID = 0
        GLBPayTerminalShopID = 0

        '-----Finnes det noen link i Database for bedriften til denne PC-en/NT-WorkSTN, og
        'gitt at SystemsDevices er riktig satt opp?
        nBusinessID = OpusGlobal.Instance.ActiveBusiness.ActorID 'Finner BID
        nComputerID = OpusGlobal.Instance.ActiveComputer.ComputerID 'Finner OPUS.net ComputerID
        sSQL = "Select PTLogicalID From PayTerminalLink Where BusinessID = " _
                + CType(nBusinessID, String) _
                + " AND ComputerID = " _
                + CType(nComputerID, String)
        IREC.Open(sSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        ' Only the first link row for this business and computer is used.
        If Not IREC.EOF And IREC.Fields.Count > 0 Then
            Try
                '-----Yes, there is a link with a pay terminal for this business through
                'this computer. Let's procced to populate the global variables.
                nLogicalTerminalNbr = IREC.Fields("PTLogicalID").Value
                IREC.Close()

                '-----Populate the global variables.
                sSQL = vbTab & "Select P.SupportedTermType, P.TerminalID, L.MerchantID" _
                & " FROM PayTerminalPhysical P LEFT OUTER JOIN PayTerminalLogical L ON P.PTPhysicalID = L.PTPhysicalID" _
                & " WHERE(L.PTLogicalID = " & nLogicalTerminalNbr.ToString & ")"

                ' The WHERE on L.PTLogicalID discards rows with no logical match, so only physical
                ' terminals linked to this logical ID come back. With no row, reading Fields
                ' raises and the Catch sets type 0.
                IREC.Open(sSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                GLBPayTerminalType = IREC.Fields("SupportedTermType").Value
                GLBPayTerminalID = IREC.Fields("TerminalID").Value
                GLBPayTerminalShopID = IREC.Fields("MerchantID").Value
                IREC.Close()
            Catch ex As Exception
                ' Any read or conversion failure ends as type 0, which RegCAT treats as no card
                ' payment even when a terminal ID was already read.
                GLBPayTerminalType = 0
            End Try
        Else
            '-----There is no matching link for this computer/business/pay terminal
            'in the database
            GLBPayTerminalType = 0
        End If

        '-----Empty GlobalTerminalID is a mis-configuration ==> return 0.
        If GLBPayTerminalID <= 0 Then
            ' A missing link, a failed lookup or a non-positive terminal ID all end here with
            ' False. Only types 1 and 2 show a warning; for type 0 the False return is silent and
            ' RegCAT then returns 0.
            Select Case GLBPayTerminalType
                Case 1
                    UserMessage.ShowWarning("Dette regnskap bruker POSPay betalingssystem." & vbCrLf & "Installasjonsnummer er ikke korrekt angitt." & vbCrLf & "Sjekk innstillingene for PosPay i firmakortet")
                Case 2
                    UserMessage.ShowWarning("Dette regnskap bruker Spectracard betalingssystem." & vbCrLf & "Installasjonsnummer er ikke angitt som et tall større enn null." & vbCrLf & "Sjekk innstillingene for Spectracard i firmakortet")
            End Select
            Out = False
        End If
        Return Out

    End Function    '** Function to retrun PayTerminalValidation into GLB Variables




    ''' <summary>
    ''' Returns the process's current directory, or an empty string when the API call fails or
    ''' raises.
    ''' </summary>
    Function GetCurrentFolder() As String

        On Error GoTo ErrHandler

        GetCurrentFolder = ""

        Dim sStore As String = Space(1024)

        'Get whatever drive/folder we are currently in...
        If (WINApi.GetCurrentDirectory(Len(sStore), sStore) = 0) Then
            'Unsuccessfull
            Exit Function
        End If

        ' Trim$ strips the space padding of the 1024-character buffer.
        GetCurrentFolder = Trim$(sStore)

        Exit Function

ErrHandler:

        GetCurrentFolder = ""
    End Function    '** GetCurrentFolder modCAT


    Function SetCurrentFolder(ByRef sFolder As String) As Boolean

        On Error GoTo ErrHandler

        SetCurrentFolder = False

        ' Surrounding spaces are removed before the path goes to the API. Failure returns False
        ' rather than raising.
        Dim sStore As String = Trim$(sFolder)

        'Set a temporary "current" folder
        If (WINApi.SetCurrentDirectory(sStore) = 0) Then
            'Unsuccessfull
            Exit Function
        End If

        SetCurrentFolder = True

        Exit Function

ErrHandler:

        SetCurrentFolder = False
    End Function    '** SetCurrentFolder modCAT


    Function TwoReceipts(ByRef RefID As Integer) As Boolean
        ' Purpose: Whether 2 receipts are to be printed
        Dim sStatus As String

        On Error GoTo ErrHandler

        TwoReceipts = False

        'The status from registration of credit card
        sStatus = sqlGet("SELECT Status FROM CAT WHERE ID = " & MainOpus.objJr.rs.Fields("RefTBID").Value, True, Nothing)

        ' A Status that is not exactly three characters long, including an empty one, means one
        ' receipt.
        If Len(sStatus) <> 3 Then Exit Function

        ' Two receipts when the third character is 4 or 5 or the second is "@". For example "x@1"
        ' and "xA4" give True and "xA1" gives False.
        Select Case (Mid$(sStatus, 3, 1))
            Case ("4"), ("5")
                TwoReceipts = True
        End Select

        Select Case (Mid$(sStatus, 2, 1))
            Case ("@")
                TwoReceipts = True
        End Select

        Exit Function

ErrHandler:
        TwoReceipts = False
    End Function    '** TwoReceipts modCAT

    Private Function GetPosPayCurrency() As String
        ' Fixed currency code sent with every PosPay transaction.
        Return "NOK"
    End Function

    Private Function IsPosPayManualPaymentEnabled() As Boolean
        'The idea is that each business is linked to a logical pay terminal 
        'which is linked to a pay terminal. Manual payment is enabled when the
        'linked terminal is a PosPay terminal with manual payment switched on.
        Dim IREC As ADODB.Recordset = New ADODB.Recordset
        Dim sSQL As String
        Dim nLogicalTerminalNbr As Integer
        Dim result As Boolean
        Dim nBusinessID As Integer
        Dim nComputerID As Integer

        nBusinessID = OpusGlobal.Instance.ActiveBusiness.ActorID 'Finner BID
        nComputerID = OpusGlobal.Instance.ActiveComputer.ComputerID 'Finner OPUS.net ComputerID
        sSQL = "SELECT PTLogicalID FROM PayTerminalLink WHERE BusinessID = " _
                & CType(nBusinessID, String) _
                & " AND ComputerID = " _
                & CType(nComputerID, String)
        IREC.Open(sSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        If Not IREC.EOF And IREC.Fields.Count > 0 Then
            Try
                '-----Yes, there is a link with a pay terminal for this business through
                'this computer.
                nLogicalTerminalNbr = IREC.Fields("PTLogicalID").Value
                IREC.Close()

                sSQL = "SELECT P.SupportedTermType, P.ManualPayment FROM PayTerminalPhysical P LEFT OUTER JOIN PayTerminalLogical L ON P.PTPhysicalID = L.PTPhysicalID WHERE L.PTLogicalID = " _
                + nLogicalTerminalNbr.ToString
                IREC.Open(sSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                Dim terminalType As Integer = IREC.Fields("SupportedTermType").Value
                Dim isManualPaymentEnabled As Boolean = IREC.Fields("ManualPayment").Value
                IREC.Close()
                ' Manual payment needs both a PosPay terminal (type 1) and the ManualPayment flag.
                ' A null flag or a missing row throws and gives False.
                result = terminalType = 1 AndAlso isManualPaymentEnabled
            Catch ex As Exception
                result = False
            End Try
        Else
            '-----There is no matching link for this computer/business/pay terminal
            'in the database
            result = False
        End If
        Return result
    End Function

    Private Function SqlText(ByVal value As String) As String
        'Doubles apostrophes so the value can be used inside a SQL string literal
        Return Replace(value, "'", "''")
    End Function

    Public Function TestCAT(ByVal CATType As String) As Boolean
        On Error GoTo ErrHandler
        '  Return Value : True = Device is reacheble     False = Device is not on line
        '  Type         : "Spectra"  or  "POSPay"
        '   
        'Check if it is on-line
        Select Case CATType
            Case "Spectra"
                ' A fresh instance on each call; only the idle state counts as reachable.
                Dim spectra As New OpusSpectra
                If spectra.State <> OpusSpectra.StateType.scoIdle Then
                    Return False
                Else
                    Return True
                End If
            Case "POSPay"
                'Create pospay module to check if device is reacheable
                If pp Is Nothing Then pp = New OpusPosPay
                If pp.State = OpusPosPay.ppStateType.ppIdle Then
                    If pp.Init() = ppResultType.ppSuccess Then
                        Return True
                    Else
                        TestCAT = False
                        UserMessage.ShowError(ProjectResources.modCAT_PosPayInitializationProblem)
                        ' Clearing pp makes the next TestCAT create a fresh instance.
                        pp = Nothing
                        Return False
                    End If
                Else
                    pp = Nothing
                    Return False
                End If
            Case Else
                'Used when OPUS is running in NT and the printer is directly connected using flat cable
                '  or in any other case when device is not connected or some temp. fault
                Return True
        End Select
        Exit Function
ErrHandler:
        TestCAT = False
        VisErr("TestCAT")
    End Function    '** TestCAT modCAT

    ''' <summary>
    ''' Returns "OK" only when a new Spectra instance is idle; a busy terminal, any other type or an
    ''' error gives an empty string.
    ''' </summary>
    Function ReportCAT(ByVal CATType As Short, ByVal lShop As Integer, ByVal lCashier As Integer, ByVal lType As Integer, ByVal lHeapIndex As Integer) As String

        On Error GoTo ErrHandler

        ReportCAT = ""

        Dim spectra As New OpusSpectra
        Select Case CATType
            ' Here CATType 1 means Spectra. In RegCAT, GLBPayTerminalType 2 is Spectra and 1 is
            ' PosPay, so the two numberings are not interchangeable.
            Case 1 'Spectra
                'Check if it is on-line
                If spectra.State = OpusSpectra.StateType.scoIdle Then
                    spectra.LocSite = GLBPayTerminalShopID
                    spectra.Cashier = VB6.Format(lCashier, "000")
                    ReportCAT = "OK"
                Else
                    ReportCAT = ""
                End If
            Case Else
                ReportCAT = ""
        End Select


        spectra = Nothing


        Exit Function

ErrHandler:
        VisErr("CreateReportCAT")

    End Function    '** CreateReportCAT modCAT
End Module
