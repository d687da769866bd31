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
    ''' <summary>
    ''' A negative Belop is a payment and a positive one a refund. Returns the CAT row ID when the
    ''' row is kept and the card step succeeded. Returns 0 when no usable terminal is linked or its
    ''' type is neither 1 nor 2. Otherwise returns -1 (cancelled or unrecognised answer), -2
    ''' (database or terminal failure), -3 (denied) or -4 (reversal request while denied).
    ''' </summary>
    Function RegCAT(ByVal RefID As Integer, ByVal PID As Integer, ByRef Belop As Decimal, Optional ByVal Moms As Decimal = 0, Optional ByVal Cashback As Decimal = 0, Optional ByVal Bonus As Decimal = 0, Optional ByRef isTransactionRejected As Boolean = False) As Integer
        '  Return Value : 0 = No card payment.      <0 = Card payment problem     >0 = Success.
        '  Belop        : Ammount paid or refunded
        '  Moms         : Tax component of ammount
        '  Cashback     : Cash back at transaction
        '  Bonus        : Ammount added as bonus points
        '
        Dim SpectraReceipt As String = ""
        Dim TempReceipt As String = ""
        Dim Header As String = ""
        Dim Verdi As String = ""
        Dim SQLs As String = ""
        'Reset global variables used to store results
        GLBCardOK = False
        GLBCardReceipt = ""
        GLBCardRecordNo = 0
        ' A failed validation returns 0 with the globals already cleared, so a caller never reads
        ' GLBCardOK left over from an earlier payment.
        If Not PayTerminalValidation() Then Return 0
        Dim spectra As OpusSpectra

        Select Case GLBPayTerminalType
            ' pp must already exist from a successful TestCAT("POSPay"); nothing in this branch
            ' creates it.
            Case 1
                'Pospay
                Select Case pp.State
                    Case OpusPosPay.ppStateType.ppClosed
                        UserMessage.ShowInformation(ProjectResources.modCAT_PayTerminalIsNotAvailablePaymentCanceled)
                        Return -1
                    Case OpusPosPay.ppStateType.ppIdle
                        ' OK - proceed
                        'Set shop and terminal
                        pp.MerchantID = GLBPayTerminalShopID
                        pp.TerminalID = GLBPayTerminalID
                        ' Setting MerchantID and TerminalID can move the terminal out of idle; if
                        ' it did, the payment stops here with -1.
                        If pp.State <> OpusPosPay.ppStateType.ppIdle Then
                            UserMessage.ShowError(ProjectResources.modCAT_PosPayErrorChangingCustomer)
                            Return -1
                        End If
                        ' Get manual payment data (if required)
                        Dim isManualPayment = False
                        Dim cardNumber As String
                        Dim expirationDate As String
                        ' Manual card entry is offered only for payments (Belop < 0), and only
                        ' when the linked terminal is PosPay with ManualPayment set.
                        If IsPosPayManualPaymentEnabled() AndAlso Belop < 0 Then
                            Dim cardSelection = New frmPosPayCardSelection()
                            cardSelection.ShowDialog()
                            Select Case cardSelection.SelectedPaymentOption
                                ' Cancelling the card selection returns -1 before any CAT row
                                ' exists. Any option other than -1 and 1 continues with a normal
                                ' terminal purchase.
                                Case -1
                                    Return -1
                                Case 1
                                    isManualPayment = True
                                    cardNumber = cardSelection.CardNumber
                                    expirationDate = cardSelection.ExpirationDate
                                Case Else
                            End Select
                        End If
                        'Fill in pospay properties
                        pp.OperatorID = GetProviderNo(pubWID)
                        ' The terminal always gets a positive amount, and the direction comes from
                        ' calling Refund or Purchase. Belop -250 gives Totamnt 250 and Purchase,
                        ' Belop 250 gives Totamnt 250 and Refund, and Belop 0 takes the purchase
                        ' path.
                        pp.Totamnt = Math.Abs(Belop)
                        pp.CurrencyCode = GetPosPayCurrency()
                        pp.SetPosRef()
                        Dim sTyp As String = ProjectResources.modCAT_PosPayPayment
                        If Belop > 0 Then sTyp = ProjectResources.modCAT_PosPayRefund
                        'Create entry in CAT table to store info. (Use negative SeqNbr)
                        SQLs = CStr(RefID) & ","
                        SQLs += CStr(pubWID) & ","
                        SQLs += CStr(pubCID) & ","
                        SQLs += CStr(PID) & ","
                        SQLs += sqlDato(Now, False, VB6.Format(Now, "hh:mm:ss")) & ","
                        SQLs += CStr(CInt(pp.RefID)) & ","
                        ' PosPay rows store the negated SeqNbr, and the ID lookup below must use
                        ' the same negated value. PrintCAT and PrintMiniCAT only add giro and
                        ' signature texts when SequenceNumber > 0, so for a positive SeqNbr these
                        ' rows print without them.
                        SQLs += CStr(-pp.SeqNbr) & ","
                        SQLs += CStr(pp.MerchantID) & ","
                        SQLs += CStr(pp.TerminalID) & ","
                        SQLs += CStr(pp.OperatorID) & ","
                        SQLs += "'" & SqlText(CStr(objPas.Code1)) & "',"
                        SQLs += "'" & SqlText(sTyp) & "',"
                        Verdi = VB6.Format(pp.Totamnt, "000000.00")
                        ' Rebuilds the decimal point as "." whatever the locale's separator is.
                        ' Under a comma locale 1234.5 formats as "001234,50" and becomes
                        ' "001234.50". Left$ keeps six characters, so this needs a non-negative
                        ' value whose integer part fits in six digits.
                        Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                        SQLs += Verdi & ","
                        ' On the PosPay path Cashback, VAT and Bonus are written as 0, and Amount
                        ' and Total both hold Totamnt, whatever Moms, Cashback and Bonus were
                        ' passed.
                        Verdi = VB6.Format(0, "000000.00")
                        Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                        SQLs += Verdi & ","
                        Verdi = VB6.Format(pp.Totamnt, "000000.00")
                        Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                        SQLs += Verdi & ","
                        Verdi = VB6.Format(0, "000000.00")
                        Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                        SQLs += Verdi & ","
                        Verdi = VB6.Format(0, "000000.00")
                        Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                        SQLs += Verdi & ""
                        Header = "INSERT INTO CAT (RefID, BID, RID, PID, Dato, ResearchNumber, SequenceNumber, ShopID, TerminalID, CashierID, CustomerID, Description, Amount, Cashback, Total, VAT, Bonus) VALUES("
                        SQLs = Header & SQLs & ")"
                        If sqlExecute(SQLs, 0, True) Then
                            'Lookup record number
                            SQLs = "SELECT ID FROM CAT WHERE ResearchNumber=" & CStr(CInt(pp.RefID)) & " AND SequenceNumber=" & CStr(-pp.SeqNbr) & " AND TerminalID=" & CStr(pp.TerminalID)
                            ' The row is found by research number, sequence number and terminal,
                            ' so that combination must identify one row.
                            RegCAT = CInt(sqlGet(SQLs, True, Nothing))
                            GLBCardRecordNo = RegCAT
                        Else
                            'Error adding record in database
                            RegCAT = -2
                            spectra = Nothing
                            UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                            Exit Function
                        End If

                        Dim ppTrans As OpusPosPay.ppResultType
                        'Initiate transaction
                        If Belop > 0 Then
                            ppTrans = pp.Refund()
                        Else
                            If isManualPayment Then
                                ppTrans = pp.PurchaseManual(cardNumber,
                                                            expirationDate)
                            Else
                                ppTrans = pp.Purchase()
                            End If
                        End If
                        ' The UPDATE is built once here and runs only in the branches that keep
                        ' the row; the delete branches replace SQLs. pp.ResetState is called
                        ' before each database write.
                        If ppTrans = ppResultType.ppSuccess Then
                            'Result was successfull. Let's store data in database
                            SQLs = "UPDATE CAT SET CurrentBonus = " & 0
                            SQLs += ", AuthorizationAnswer = " & 0
                            SQLs += ", OpenTransNumber = " & 0
                            SQLs += ", ControlNumber = '" & SqlText(pp.RespAuthRef) & "'"
                            SQLs += ", ConfirmationAnswer = " & 0
                            SQLs += ", Status = '" & SqlText(pp.Status) & "'"
                            SQLs += ", CardNumber = '" & SqlText(pp.RespCardNbr) & "'"
                            SQLs += ", CardExpiryDate = '" & SqlText(pp.RespCardExpireDate) & "'"
                            ' Val gives 0 for a non-numeric issuer number, so the numeric column
                            ' always gets a value.
                            SQLs += ", ClearingCompanyID = " & Val(pp.RespCardIssuerNbr)
                            SQLs += ", ClearingCompanyName = '" & SqlText(pp.RespCardIssuerName) & "'"
                            SQLs += ", ReceiptCodes = '" & SqlText(pp.ReceiptType) & "'"
                            SQLs += ", DisplayText = '" & SqlText(pp.RespTextDisplay) & "'"
                            SQLs += ", PrinterText = '" & SqlText(pp.RespTextPrinter) & "'"
                            SQLs += ", CustomerReceipt = '" & SqlText(pp.CustomerReceipt) & "'"
                            SQLs += ", ShopReceipt = '" & SqlText(pp.ShopReceipt) & "'"
                            SQLs += ", Repeat = '" & pp.Reversal & "'"
                            SQLs += ", TerminalType = " & GLBPayTerminalType
                            SQLs += " WHERE ID = " & RegCAT

                            'Select case answer
                            Select Case pp.State
                                ' A reversal request keeps the row and returns -4 when the state
                                ' is denied. A plain denial keeps the row and returns -3.
                                Case OpusPosPay.ppStateType.ppDenied, OpusPosPay.ppStateType.ppReversed
                                    If pp.Trans = OpusPosPay.ppStateType.ppReversed Then
                                        'Answer is reversal request
                                        If pp.State = OpusPosPay.ppStateType.ppDenied Then RegCAT = -4
                                        pp.ResetState()
                                        If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                                        If pp.State <> OpusPosPay.ppStateType.ppDenied Then
                                            GLBCardOK = True
                                            ' Belop is ByRef, so zeroing it tells the caller no
                                            ' amount was taken. GLBCardOK and
                                            ' isTransactionRejected mark the reversal as handled.
                                            Belop = 0
                                            isTransactionRejected = True
                                        End If
                                    ElseIf pp.Trans = OpusPosPay.ppStateType.ppAuthorized Then
                                        'Answer was approval but with wrong digit on response (Reset device and use last printed data)
                                        pp.ResetState()
                                        If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                                        GLBCardOK = True
                                    Else
                                        'Answer = denied
                                        pp.ResetState()
                                        If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                                        RegCAT = -3
                                    End If
                                ' Authorised: the row is completed and the row ID stays as the
                                ' return value.
                                Case OpusPosPay.ppStateType.ppAuthorized
                                    pp.ResetState()
                                    If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                                    GLBCardOK = True
                                Case Else
                                    'Confirmation request (pp.trans = approval, if pp.state was approval transaction would have been completed automatically)
                                    If pp.Trans = OpusPosPay.ppStateType.ppAuthorized Then
                                        'Answer was approval but with wrong digit on response (Reset device and use last printed data)
                                        pp.ResetState()
                                        If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                                        GLBCardOK = True
                                    Else
                                        'Answer not denied but no recognizable code
                                        pp.ResetState()
                                        ' An unrecognised answer leaves no CAT row and returns -1.
                                        SQLs = "DELETE FROM CAT WHERE ID = " & RegCAT
                                        If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                                        RegCAT = -1
                                    End If
                            End Select
                            Exit Select
                        Else
                            'Error whatsoever in transaction. Cancel
                            pp.ResetState()
                            ' Removing the row means a failed attempt leaves nothing in CAT; -2 is
                            ' returned.
                            SQLs = "DELETE FROM CAT WHERE ID = " & RegCAT
                            If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDeletingPostInDatabase)
                            UserMessage.ShowInformation(ProjectResources.modCAT_CardPaymentIsNotPossible)
                            RegCAT = -2

                        End If
                        Exit Select
                    Case Else
                        UserMessage.ShowInformation(ProjectResources.modCAT_CardPaymentCanceled)
                        Return -1
                End Select
            Case 2
                'Spectra
                If Belop > 0 Then
                    ' Spectra handles payments only, so a positive Belop (refund) is refused
                    ' before any CAT row is written.
                    UserMessage.ShowWarning("Dette regnskap bruker Spectracard betalingssystem." & vbCrLf & "Du kan ikke registrere betaling med kort når beløpet er negativt.")
                    RegCAT = -1
                    Exit Function
                End If
                spectra = New OpusSpectra

                If spectra.State <> OpusSpectra.StateType.scoIdle Then
                    'error
                    UserMessage.ShowInformation(ProjectResources.modCAT_CardPaymentCanceled)
                    RegCAT = -1
                    Exit Function
                End If

                spectra.LocSite = GLBPayTerminalShopID
                spectra.ClientShop = MainOpus.GlbPrnLn(1)
                spectra(1) = spectra.ClientShop
                spectra(2) = MainOpus.GlbPrnLn(2)
                spectra(3) = MainOpus.GlbPrnLn(3)
                spectra(4) = MainOpus.GlbPrnLn(4)
                spectra(5) = MainOpus.GlbPrnLn(5)
                spectra(6) = MainOpus.GlbPrnLn(6)
                spectra(7) = MainOpus.GlbPrnLn(7)
                spectra.PaymentDescription(1) = "Betaling"
                spectra.PaymentAmount(1) = -Belop
                spectra.ClientComputer = ""
                ' Three-digit cashier code, so provider 7 gives "007"; the initials are cut to
                ' three characters.
                spectra.Cashier = VB6.Format(GetProviderNo(pubWID), "000")
                spectra.CashierName = Left(FinnInitialer(pubWID), 3)
                spectra.GuestNr = objPas.Code1
                spectra.CrdAmnt = -Belop
                spectra.Cabamnt = Cashback
                spectra.Bonamnt = Bonus
                ' Bonus is stored but not added to the total. Paying Belop -500 with Cashback 100
                ' gives CrdAmnt 500 and Totamnt 600.
                spectra.Totamnt = spectra.CrdAmnt + spectra.Cabamnt
                spectra.Vat = 0
                spectra.RetInfo = ""
                spectra.Message = ""
                'Create entry in CAT table to store info.
                SQLs = CStr(RefID) & ","
                SQLs = SQLs & CStr(pubWID) & ","
                SQLs = SQLs & CStr(pubCID) & ","
                SQLs = SQLs & CStr(PID) & ","
                ' The Spectra row takes its date and time from the terminal object, while the
                ' PosPay row uses the local clock.
                SQLs = SQLs & sqlDato(spectra.DateTime, False, VB6.Format(spectra.DateTime, "hh:mm:ss")) & ","
                SQLs = SQLs & CStr(CInt(spectra.Research)) & ","
                SQLs = SQLs & CStr(spectra.SeqNbr) & ","
                SQLs = SQLs & CStr(spectra.LocSite) & ","
                SQLs = SQLs & CStr(CInt(spectra.sID)) & ","
                SQLs = SQLs & CStr(CInt(spectra.Cashier)) & ","
                SQLs = SQLs & "'" & SqlText(spectra.GuestNr) & "',"
                SQLs = SQLs & "'" & SqlText(spectra.PaymentDescription(1)) & "',"
                Verdi = VB6.Format(spectra.CrdAmnt, "000000.00")
                Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                SQLs = SQLs & Verdi & ","
                Verdi = VB6.Format(spectra.Cabamnt, "000000.00")
                Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                SQLs = SQLs & Verdi & ","
                Verdi = VB6.Format(spectra.Totamnt, "000000.00")
                Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                SQLs = SQLs & Verdi & ","
                Verdi = VB6.Format(spectra.Vat, "000000.00")
                Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                SQLs = SQLs & Verdi & ","
                Verdi = VB6.Format(spectra.Bonamnt, "000000.00")
                Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                SQLs = SQLs & Verdi & ""
                Header = "INSERT INTO CAT (RefID, BID, RID, PID, Dato, ResearchNumber, SequenceNumber, ShopID, TerminalID, CashierID, CustomerID, Description, Amount, Cashback, Total, VAT, Bonus) VALUES("
                SQLs = Header & SQLs & ")"

                If sqlExecute(SQLs, 0, True) Then
                    'Lookup record number
                    SQLs = "SELECT ID FROM CAT WHERE ResearchNumber=" & CStr(CInt(spectra.Research)) & " AND SequenceNumber=" & CStr(spectra.SeqNbr) & " AND TerminalID=" & CStr(CInt(spectra.sID))
                    RegCAT = CInt(sqlGet(SQLs, True, Nothing))
                    GLBCardRecordNo = RegCAT
                Else
                    'Error adding record in database
                    RegCAT = -2
                    spectra = Nothing
                    UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                    Exit Function
                End If

                If spectra.Purchase() = ppResultType.ppSuccess Then
                    'Result was successfull. Let's store data in database
                    If spectra.AnswerLength > 0 Then
                        ' AnswerText and ShopReceiptText are 1-based. Lines are joined with CRLF
                        ' and no trailing break, so lines a, b, c give "a<CRLF>b<CRLF>c" and zero
                        ' lines give an empty string.
                        SpectraReceipt &= spectra.AnswerText(1)
                    End If
                    Dim i As Short
                    If spectra.AnswerLength > 1 Then
                        For i = 2 To spectra.AnswerLength
                            SpectraReceipt = SpectraReceipt & vbCrLf & spectra.AnswerText(i)
                        Next
                    End If

                    If spectra.ShopReceiptLength > 0 Then
                        TempReceipt &= spectra.ShopReceiptText(1)
                    End If
                    If spectra.ShopReceiptLength > 1 Then
                        For i = 2 To spectra.ShopReceiptLength
                            TempReceipt = TempReceipt & vbCrLf & spectra.ShopReceiptText(i)
                        Next
                    End If

                    SQLs = "UPDATE CAT SET CurrentBonus = " & spectra.CurBonus
                    SQLs = SQLs & ", AuthorizationAnswer = " & CInt(spectra.AnswFlg)
                    SQLs = SQLs & ", OpenTransNumber = " & spectra.OtNbr
                    SQLs = SQLs & ", ControlNumber = '" & SqlText(spectra.CntrlNbr) & "'"
                    SQLs = SQLs & ", ConfirmationAnswer = " & CInt(spectra.ConAnswFlg)
                    SQLs = SQLs & ", Status = '" & SqlText(spectra.Status) & "'"
                    SQLs = SQLs & ", CardNumber = '" & SqlText(spectra.CardNbr) & "'"
                    SQLs = SQLs & ", CardExpiryDate = '" & SqlText(spectra.ExpDat) & "'"
                    SQLs = SQLs & ", ClearingCompanyID = '" & CInt(spectra.ClrCmpny) & "'"
                    SQLs = SQLs & ", ClearingCompanyName = '" & SqlText(spectra.ClrTxt) & "'"
                    SQLs = SQLs & ", ReceiptCodes = '" & SqlText(spectra.RecCodes) & "'"
                    SQLs = SQLs & ", DisplayText = '" & SqlText(spectra.Text) & "'"
                    SQLs = SQLs & ", PrinterText = '" & SqlText(spectra.PText) & "'"
                    SQLs = SQLs & ", CustomerReceipt = '" & SqlText(SpectraReceipt) & "'"
                    SQLs = SQLs & ", ShopReceipt = '" & SqlText(TempReceipt) & "'"
                    SQLs = SQLs & ", Repeat = '" & CInt(spectra.Repeat) & "'"
                    SQLs = SQLs & " WHERE ID = " & RegCAT

                    Select Case spectra.State
                        Case OpusSpectra.StateType.scoAuthorized
                            If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                            GLBCardOK = True
                        ' A denied Spectra answer keeps the row with the terminal data and returns
                        ' -3. Any state other than authorised or denied deletes the row and
                        ' returns -1.
                        Case OpusSpectra.StateType.scoDenied
                            If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                            RegCAT = -3
                        Case Else
                            SQLs = "DELETE FROM CAT WHERE ID = " & RegCAT
                            If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDeletingPostInDatabase)
                            RegCAT = -1
                    End Select
                Else
                    SQLs = "DELETE FROM CAT WHERE ID = " & RegCAT
                    If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDeletingPostInDatabase)
                    UserMessage.ShowInformation(ProjectResources.modCAT_CardPaymentIsNotPossible)
                    RegCAT = -2
                End If
                spectra = Nothing
            Case Else
                RegCAT = 0
        End Select

    End Function    '** RegCAT modCAT

End Module
