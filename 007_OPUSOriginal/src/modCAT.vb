' Runs card payments through a payment terminal and prints the matching card receipts.
' PayTerminalValidation resolves the terminal linked to the active business and computer into
' module fields. RegCAT uses those fields to run a purchase or refund through the shared
' OpusPosPay in pp or through a new OpusSpectra, recording each attempt as a CAT row: insert
' first, then the terminal call, then update or delete by outcome. PrintCAT and PrintMiniCAT later
' read that row through the current journal row's RefTBID and lay out customer and shop receipts,
' with GLBCardReceiptType choosing which print. TestCAT("POSPay") must create pp before RegCAT's
' type 1 branch runs.
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.[Global]
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility

Partial Module modCAT
    ''' <summary>
    ''' Reset to False at the start of each RegCAT call and set to True only on the branches where
    ''' the terminal's answer is taken as approved, so callers read it after RegCAT returns.
    ''' </summary>
    Public GLBCardOK As Boolean
    ''' <summary>
    ''' Cleared at the start of each RegCAT call.
    ''' </summary>
    Public GLBCardReceipt As String
    ''' <summary>
    ''' Holds the ID of the CAT row from the latest RegCAT call, or 0 when RegCAT stopped before a
    ''' row was written; it keeps that ID even when RegCAT later deletes the row.
    ''' </summary>
    Public GLBCardRecordNo As Integer 'Record number in CAT table
    ''' <summary>
    ''' Filled by PayTerminalValidation. In RegCAT, 1 selects the pp branch and 2 the OpusSpectra
    ''' branch; 0 means no usable link, and any value other than 1 or 2 makes RegCAT return 0.
    ''' </summary>
    Private GLBPayTerminalType As Integer
    ''' <summary>
    ''' Terminal ID from PayTerminalPhysical; 0 or less makes PayTerminalValidation return False
    ''' whatever the type.
    ''' </summary>
    Private GLBPayTerminalID As Integer
    ''' <summary>
    ''' Merchant ID from PayTerminalLogical, copied into pp.MerchantID or spectra.LocSite before a
    ''' transaction.
    ''' </summary>
    Private GLBPayTerminalShopID As Integer
    ''' <summary>
    ''' Shared OpusPosPay instance. TestCAT creates and initialises it and sets it back to Nothing
    ''' when the device is not idle or Init fails. RegCAT's type 1 branch reads pp.State without a
    ''' Nothing check, so a successful TestCAT("POSPay") has to come first.
    ''' </summary>
    Public pp As OpusPosPay
    ''' <summary>
    ''' Chooses which receipts PrintCAT and PrintMiniCAT produce; both reset it to CatBothReceipts
    ''' on normal exit, so a caller that wants a single receipt sets it right before each print
    ''' call.
    ''' </summary>
    Public GLBCardReceiptType As SpectraReceiptType

    ''' <summary>
    ''' Receipt selection read by the print routines: both receipts, the customer receipt only, or
    ''' the shop receipt only.
    ''' </summary>
    Public Enum SpectraReceiptType
        CatBothReceipts
        CatOnlyCustomerReceipt
        CatOnlyShopReceipt
    End Enum

    ''' <summary>
    ''' Success and failure codes that TestCAT and RegCAT compare terminal call results against.
    ''' </summary>
    Public Enum ppResultType
        ppSuccess
        ppFailure
    End Enum



    ''' <summary>
    ''' Returns True only when the resolved terminal ID is above 0. With no link row all three
    ''' fields stay 0, so the result is False and no warning shows because the type is 0. Callers
    ''' such as RegCAT rely on the fields this fills, so it has to run before each transaction.
    ''' </summary>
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
        ' The result comes only from the terminal ID check below; a type of 0 alone does not make
        ' it False.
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
        ' Both IDs are integers converted to text. If several link rows match, only the first row
        ' returned is used.
        sSQL = "Select PTLogicalID From PayTerminalLink Where BusinessID = " _
                + CType(nBusinessID, String) _
                + " AND ComputerID = " _
                + CType(nComputerID, String)
        IREC.Open(sSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        ' The second query runs only when a link row exists; otherwise all three fields stay 0.
        If Not IREC.EOF And IREC.Fields.Count > 0 Then
            Try
                '-----Yes, there is a link with a pay terminal for this business through
                'this computer. Let's procced to populate the global variables.
                nLogicalTerminalNbr = IREC.Fields("PTLogicalID").Value
                ' The same recordset object is closed and reused for the second query.
                IREC.Close()

                '-----Populate the global variables.
                sSQL = vbTab & "Select P.SupportedTermType, P.TerminalID, L.MerchantID" _
                & " FROM PayTerminalPhysical P LEFT OUTER JOIN PayTerminalLogical L ON P.PTPhysicalID = L.PTPhysicalID" _
                & " WHERE(L.PTLogicalID = " & nLogicalTerminalNbr.ToString & ")"

                ' The WHERE test on the logical table's column drops the unmatched rows of the
                ' outer join, so only physical terminals carrying this logical ID remain. If none
                ' remain, reading Fields at EOF raises an error, and the Catch sets the type to 0.
                IREC.Open(sSQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                ' Fields are assigned in this order, so a failure on a later field leaves the
                ' earlier ones already set.
                GLBPayTerminalType = IREC.Fields("SupportedTermType").Value
                GLBPayTerminalID = IREC.Fields("TerminalID").Value
                GLBPayTerminalShopID = IREC.Fields("MerchantID").Value
                IREC.Close()
            Catch ex As Exception
                ' Only the type is cleared. A TerminalID read before the failure stays set, so the
                ' function can still return True. RegCAT then sees type 0 and returns 0.
                GLBPayTerminalType = 0
            End Try
        Else
            '-----There is no matching link for this computer/business/pay terminal
            'in the database
            GLBPayTerminalType = 0
        End If
        ' Closes the recordset when an exception left it open, or after the first query found no
        ' link.
        If IREC.State <> ObjectStateEnum.adStateClosed Then IREC.Close()

        '-----Empty GlobalTerminalID is a mis-configuration ==> return 0.
        If GLBPayTerminalID <= 0 Then
            ' Only types 1 and 2 get a warning; type 0 returns False silently.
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
    ''' Passes a 1024-character buffer of spaces to WINApi.GetCurrentDirectory and returns it
    ''' trimmed. A zero return from the API, or any runtime error, gives an empty string.
    ''' </summary>
    Function GetCurrentFolder() As String

        On Error GoTo ErrHandler

        GetCurrentFolder = ""

        ' Len(sStore), 1024, is the buffer size given to the API.
        Dim sStore As String = Space(1024)

        'Get whatever drive/folder we are currently in...
        If (WINApi.GetCurrentDirectory(Len(sStore), sStore) = 0) Then
            'Unsuccessfull
            Exit Function
        End If

        GetCurrentFolder = Trim$(sStore)

        Exit Function

ErrHandler:

        GetCurrentFolder = ""
    End Function    '** GetCurrentFolder modCAT


    ''' <summary>
    ''' Trims the folder and passes it to WINApi.SetCurrentDirectory. Returns True only when the API
    ''' returns nonzero, and False on a zero return or a runtime error; the ByRef argument is read
    ''' but not changed.
    ''' </summary>
    Function SetCurrentFolder(ByRef sFolder As String) As Boolean

        On Error GoTo ErrHandler

        SetCurrentFolder = False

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


    ''' <summary>
    ''' Reads the Status of the CAT row referenced by the current journal row's RefTBID. A
    ''' three-character status with a third character of 4 or 5, or a second character of @, gives
    ''' True. For example "1A4" and "1@1" give True; "1A1", an empty status and any error give
    ''' False.
    ''' </summary>
    Function TwoReceipts(ByRef RefID As Integer) As Boolean
        ' Purpose: Whether 2 receipts are to be printed
        Dim sStatus As String

        On Error GoTo ErrHandler

        TwoReceipts = False

        'The status from registration of credit card
        sStatus = sqlGet("SELECT Status FROM CAT WHERE ID = " & MainOpus.objJr.rs.Fields("RefTBID").Value, True, Nothing)

        ' Guards the Mid$ calls: any status that is not exactly three characters long, including
        ' an empty one, returns False.
        If Len(sStatus) <> 3 Then Exit Function

        Select Case (Mid$(sStatus, 3, 1))
            Case ("4"), ("5")
                TwoReceipts = True
        End Select

        ' Checked after the digit test and only ever sets True, so either condition alone is
        ' enough.
        Select Case (Mid$(sStatus, 2, 1))
            Case ("@")
                TwoReceipts = True
        End Select

        Exit Function

ErrHandler:
        TwoReceipts = False
    End Function    '** TwoReceipts modCAT

    ''' <summary>
    ''' Currency code given to pp.CurrencyCode before every pp transaction; it is fixed and does not
    ''' depend on the business.
    ''' </summary>
    Private Function GetPosPayCurrency() As String
        Return "NOK"
    End Function

    ''' <summary>
    ''' Repeats PayTerminalValidation's two-step lookup but changes no module fields and shows no
    ''' messages. It returns True only when the linked terminal has SupportedTermType 1 and
    ''' ManualPayment set. A missing link or physical row, or a NULL ManualPayment that cannot
    ''' become a Boolean, ends in the Else or Catch branch and gives False.
    ''' </summary>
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
                ' A type 2 terminal with ManualPayment switched on still gives False.
                result = terminalType = 1 AndAlso isManualPaymentEnabled
            Catch ex As Exception
                result = False
            End Try
        Else
            '-----There is no matching link for this computer/business/pay terminal
            'in the database
            result = False
        End If
        If IREC.State <> ObjectStateEnum.adStateClosed Then IREC.Close()
        Return result
    End Function

    ''' <summary>
    ''' Used for every quoted text value in RegCAT's INSERT and UPDATE statements; for example it's
    ''' becomes it''s, which the database stores as it's.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        'Doubles apostrophes so the value can be used inside a SQL string literal
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' For "Spectra", a new OpusSpectra must report scoIdle. For "POSPay", pp is created if
    ''' missing, and when it is idle Init must succeed; otherwise pp is set back to Nothing so the
    ''' next call builds a new one. Any other text returns True without touching a device. A runtime
    ''' error returns False after VisErr.
    ''' </summary>
    Public Function TestCAT(ByVal CATType As String) As Boolean
        On Error GoTo ErrHandler
        '  Return Value : True = Device is reacheble     False = Device is not on line
        '  Type         : "Spectra"  or  "POSPay"
        '   
        'Check if it is on-line
        Select Case CATType
            Case "Spectra"
                ' A new object is created on each call only to read its state; it is not kept.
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
                        ' RegCAT's type 1 branch reads pp, so it needs a later successful TestCAT
                        ' call after this.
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
    ''' Only CATType 1 does anything. When a new OpusSpectra is idle, it gets the merchant ID and
    ''' the cashier number padded to three digits (7 becomes "007"), and the function returns "OK".
    ''' A busy device, any other type or a runtime error returns an empty string.
    ''' GLBPayTerminalShopID is used as it stands, so PayTerminalValidation must have run before for
    ''' it to hold the current merchant.
    ''' </summary>
    Function ReportCAT(ByVal CATType As Short, ByVal lShop As Integer, ByVal lCashier As Integer, ByVal lType As Integer, ByVal lHeapIndex As Integer) As String

        On Error GoTo ErrHandler

        ReportCAT = ""

        Dim spectra As New OpusSpectra
        Select Case CATType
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
    ''' Runs one card transaction of Belop on the configured terminal and records it in CAT.
    ''' Negative Belop is a payment and positive a refund; 0 takes the payment path with amount 0.
    ''' Returns 0 when no terminal is configured, the CAT row ID on approval, -1 for a cancel or an
    ''' unrecognised answer, -2 for a database or transaction failure, -3 for a denial and -4 for a
    ''' denied reversal. There is no error handler, so exceptions reach the caller.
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
        ' Clearing first means a caller never sees an approval or record number from an earlier
        ' call, even when this call returns early.
        GLBCardReceipt = ""
        GLBCardRecordNo = 0
        ' A False result ends the call here with 0, before any device is contacted or any row is
        ' written.
        If Not PayTerminalValidation() Then Return 0
        Dim spectra As OpusSpectra

        Select Case GLBPayTerminalType
            Case 1
                'Pospay
                Select Case pp.State
                    ' Only ppIdle goes on; ppClosed and every other state return -1 before a CAT
                    ' row exists.
                    Case OpusPosPay.ppStateType.ppClosed
                        UserMessage.ShowInformation(ProjectResources.modCAT_PayTerminalIsNotAvailablePaymentCanceled)
                        Return -1
                    Case OpusPosPay.ppStateType.ppIdle
                        ' OK - proceed
                        'Set shop and terminal
                        pp.MerchantID = GLBPayTerminalShopID
                        pp.TerminalID = GLBPayTerminalID
                        If pp.State <> OpusPosPay.ppStateType.ppIdle Then
                            UserMessage.ShowError(ProjectResources.modCAT_PosPayErrorChangingCustomer)
                            Return -1
                        End If
                        ' Get manual payment data (if required)
                        Dim isManualPayment = False
                        Dim cardNumber As String
                        Dim expirationDate As String
                        ' Card selection is offered only for payments (negative Belop) on a
                        ' terminal with manual payment enabled. Option -1 cancels with -1 before
                        ' anything is recorded. Option 1 switches to PurchaseManual with the
                        ' entered card number and expiry. Any other option falls through to the
                        ' normal terminal purchase.
                        If IsPosPayManualPaymentEnabled() AndAlso Belop < 0 Then
                            Dim cardSelection = New frmPosPayCardSelection()
                            cardSelection.ShowDialog()
                            Select Case cardSelection.SelectedPaymentOption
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
                        ' The terminal always gets a positive amount, and the pp method called
                        ' below sets the direction. For example, Belop -250 sends 250 and calls
                        ' Purchase; Belop 250 sends 250 and calls Refund.
                        pp.Totamnt = Math.Abs(Belop)
                        pp.CurrencyCode = GetPosPayCurrency()
                        ' Runs before the INSERT, which reads pp.RefID and pp.SeqNbr both for the
                        ' row and for the ID lookup.
                        pp.SetPosRef()
                        Dim sTyp As String = ProjectResources.modCAT_PosPayPayment
                        ' The description is the payment text by default and the refund text for
                        ' positive Belop.
                        If Belop > 0 Then sTyp = ProjectResources.modCAT_PosPayRefund
                        'Create entry in CAT table to store info. (Use negative SeqNbr)
                        SQLs = CStr(RefID) & ","
                        ' The VALUES list must follow the column order of Header below, one value
                        ' per column.
                        SQLs += CStr(pubWID) & ","
                        SQLs += CStr(pubCID) & ","
                        SQLs += CStr(PID) & ","
                        SQLs += sqlDato(Now, False, VB6.Format(Now, "hh:mm:ss")) & ","
                        SQLs += CStr(CInt(pp.RefID)) & ","
                        ' The sequence number is stored negated. The print routines therefore see
                        ' SequenceNumber 0 or less for these rows and leave txt_GiroNotePlace and
                        ' the signature texts empty.
                        SQLs += CStr(-pp.SeqNbr) & ","
                        SQLs += CStr(pp.MerchantID) & ","
                        SQLs += CStr(pp.TerminalID) & ","
                        SQLs += CStr(pp.OperatorID) & ","
                        SQLs += "'" & SqlText(CStr(objPas.Code1)) & "',"
                        SQLs += "'" & SqlText(sTyp) & "',"
                        ' Each amount is formatted with six integer digits and two decimals, then
                        ' rebuilt around a literal dot, so the SQL text has a dot whatever the
                        ' locale's decimal separator. For example, 125.5 formats as 000125,50
                        ' under a comma locale and becomes 000125.50.
                        Verdi = VB6.Format(pp.Totamnt, "000000.00")
                        Verdi = Left$(Verdi, 6) & "." & Right$(Verdi, 2)
                        SQLs += Verdi & ","
                        ' This branch writes Cashback, VAT and Bonus as 0 and Total equal to
                        ' Amount.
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
                        ' The row exists before the terminal is contacted; every failure path
                        ' below deletes it again.
                        If sqlExecute(SQLs, 0, True) Then
                            'Lookup record number
                            SQLs = "SELECT ID FROM CAT WHERE ResearchNumber=" & CStr(CInt(pp.RefID)) & " AND SequenceNumber=" & CStr(-pp.SeqNbr) & " AND TerminalID=" & CStr(pp.TerminalID)
                            ' Finds the new row by the research number, negated sequence number
                            ' and terminal ID just inserted. That ID becomes both the return value
                            ' and GLBCardRecordNo.
                            RegCAT = CInt(sqlGet(SQLs, True, Nothing))
                            GLBCardRecordNo = RegCAT
                        Else
                            'Error adding record in database
                            RegCAT = -2
                            spectra = Nothing
                            UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                            Exit Function
                        End If

                        ' Positive Belop refunds. Otherwise PurchaseManual runs when card
                        ' selection chose manual entry, and Purchase runs in every other case.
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
                        ' A success result means the exchange completed; acceptance is then read
                        ' from pp.State and pp.Trans, and a denial can still arrive on this path.
                        If ppTrans = ppResultType.ppSuccess Then
                            'Result was successfull. Let's store data in database
                            SQLs = "UPDATE CAT SET CurrentBonus = " & 0
                            ' The UPDATE text is built once and reused by every outcome that keeps
                            ' the row. The counters the other branch fills from its device are
                            ' written as 0 here.
                            SQLs += ", AuthorizationAnswer = " & 0
                            SQLs += ", OpenTransNumber = " & 0
                            SQLs += ", ControlNumber = '" & SqlText(pp.RespAuthRef) & "'"
                            SQLs += ", ConfirmationAnswer = " & 0
                            SQLs += ", Status = '" & SqlText(pp.Status) & "'"
                            SQLs += ", CardNumber = '" & SqlText(pp.RespCardNbr) & "'"
                            SQLs += ", CardExpiryDate = '" & SqlText(pp.RespCardExpireDate) & "'"
                            ' Val keeps the leading digits of the issuer number and gives 0 when
                            ' there are none.
                            SQLs += ", ClearingCompanyID = " & Val(pp.RespCardIssuerNbr)
                            SQLs += ", ClearingCompanyName = '" & SqlText(pp.RespCardIssuerName) & "'"
                            SQLs += ", ReceiptCodes = '" & SqlText(pp.ReceiptType) & "'"
                            SQLs += ", DisplayText = '" & SqlText(pp.RespTextDisplay) & "'"
                            SQLs += ", PrinterText = '" & SqlText(pp.RespTextPrinter) & "'"
                            SQLs += ", CustomerReceipt = '" & SqlText(pp.CustomerReceipt) & "'"
                            SQLs += ", ShopReceipt = '" & SqlText(pp.ShopReceipt) & "'"
                            ' The print routines compare this stored Repeat value with 1 to set
                            ' lRepeat.
                            SQLs += ", Repeat = '" & pp.Reversal & "'"
                            ' Stores the terminal type; the print routines read TerminalType back
                            ' to choose layout details.
                            SQLs += ", TerminalType = " & GLBPayTerminalType
                            SQLs += " WHERE ID = " & RegCAT

                            'Select case answer
                            Select Case pp.State
                                ' For a denied or reversed state, pp.Trans decides. A reversal
                                ' answer writes the row and returns -4 if the state was denied. If
                                ' the state after ResetState is not ppDenied, it marks the card
                                ' OK, zeroes Belop and sets isTransactionRejected. An authorized
                                ' Trans keeps the row ID as success. Anything else writes the row
                                ' and returns -3.
                                Case OpusPosPay.ppStateType.ppDenied, OpusPosPay.ppStateType.ppReversed
                                    If pp.Trans = OpusPosPay.ppStateType.ppReversed Then
                                        'Answer is reversal request
                                        If pp.State = OpusPosPay.ppStateType.ppDenied Then RegCAT = -4
                                        pp.ResetState()
                                        If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                                        ' Read after ResetState, unlike the ppDenied test just
                                        ' above, so the outcome depends on the state ResetState
                                        ' leaves.
                                        If pp.State <> OpusPosPay.ppStateType.ppDenied Then
                                            GLBCardOK = True
                                            ' Belop is ByRef, so the caller's amount becomes 0 on
                                            ' this path.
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
                                ' Plain approval: the row is updated and its ID stays the return
                                ' value.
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
                                        ' An unrecognised answer removes the row, so no CAT record
                                        ' of the attempt remains, and returns -1; GLBCardRecordNo
                                        ' still holds the deleted ID.
                                        SQLs = "DELETE FROM CAT WHERE ID = " & RegCAT
                                        If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                                        RegCAT = -1
                                    End If
                            End Select
                            Exit Select
                        Else
                            'Error whatsoever in transaction. Cancel
                            pp.ResetState()
                            ' Any non-success result deletes the row inserted before the call and
                            ' returns -2.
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
                    ' This branch takes payments only: a positive Belop gets a warning and -1
                    ' before any device or table is touched.
                    UserMessage.ShowWarning("Dette regnskap bruker Spectracard betalingssystem." & vbCrLf & "Du kan ikke registrere betaling med kort når beløpet er negativt.")
                    RegCAT = -1
                    Exit Function
                End If
                ' A new OpusSpectra is created for every transaction and released at the end of
                ' the branch.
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
                ' Belop is negative for a payment, so -Belop is the positive amount sent to the
                ' terminal.
                spectra.PaymentAmount(1) = -Belop
                spectra.ClientComputer = ""
                ' Cashier is the provider number padded to three digits; CashierName is at most
                ' three characters of the initials.
                spectra.Cashier = VB6.Format(GetProviderNo(pubWID), "000")
                spectra.CashierName = Left(FinnInitialer(pubWID), 3)
                spectra.GuestNr = objPas.Code1
                spectra.CrdAmnt = -Belop
                spectra.Cabamnt = Cashback
                spectra.Bonamnt = Bonus
                ' Total is card amount plus cashback; Bonus is stored but not added. For example,
                ' Belop -200 with Cashback 50 gives CrdAmnt 200 and Totamnt 250.
                spectra.Totamnt = spectra.CrdAmnt + spectra.Cabamnt
                spectra.Vat = 0
                spectra.RetInfo = ""
                spectra.Message = ""
                'Create entry in CAT table to store info.
                SQLs = CStr(RefID) & ","
                ' Same column layout as the pp branch, filled from the OpusSpectra properties.
                SQLs = SQLs & CStr(pubWID) & ","
                SQLs = SQLs & CStr(pubCID) & ","
                SQLs = SQLs & CStr(PID) & ","
                ' The row's date and time come from spectra.DateTime rather than the current
                ' clock.
                SQLs = SQLs & sqlDato(spectra.DateTime, False, VB6.Format(spectra.DateTime, "hh:mm:ss")) & ","
                SQLs = SQLs & CStr(CInt(spectra.Research)) & ","
                ' Stored as returned, not negated. When it is above 0, the print routines add
                ' txt_GiroNotePlace and the signature texts to giro shop receipts.
                SQLs = SQLs & CStr(spectra.SeqNbr) & ","
                SQLs = SQLs & CStr(spectra.LocSite) & ","
                SQLs = SQLs & CStr(CInt(spectra.sID)) & ","
                SQLs = SQLs & CStr(CInt(spectra.Cashier)) & ","
                SQLs = SQLs & "'" & SqlText(spectra.GuestNr) & "',"
                SQLs = SQLs & "'" & SqlText(spectra.PaymentDescription(1)) & "',"
                ' The same dot-forcing format as in the pp branch, applied to card amount,
                ' cashback, total, VAT (0 here) and bonus.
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
                    ' The lookup uses the research number, sequence number and terminal ID that
                    ' were just inserted.
                    RegCAT = CInt(sqlGet(SQLs, True, Nothing))
                    GLBCardRecordNo = RegCAT
                Else
                    'Error adding record in database
                    RegCAT = -2
                    spectra = Nothing
                    UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                    Exit Function
                End If

                ' The purchase runs only after the row exists. On success, the answer lines and
                ' shop receipt lines are joined before the UPDATE is built.
                If spectra.Purchase() = ppResultType.ppSuccess Then
                    'Result was successfull. Let's store data in database
                    If spectra.AnswerLength > 0 Then
                        SpectraReceipt &= spectra.AnswerText(1)
                    End If
                    Dim i As Short
                    If spectra.AnswerLength > 1 Then
                        For i = 2 To spectra.AnswerLength
                            SpectraReceipt = SpectraReceipt & vbCrLf & spectra.AnswerText(i)
                        Next
                    End If

                    ' The shop receipt is joined the same way from ShopReceiptText.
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
                    ' The print routines compare ClearingCompanyID with 1 to set XPosno.
                    SQLs = SQLs & ", ClearingCompanyID = '" & CInt(spectra.ClrCmpny) & "'"
                    SQLs = SQLs & ", ClearingCompanyName = '" & SqlText(spectra.ClrTxt) & "'"
                    SQLs = SQLs & ", ReceiptCodes = '" & SqlText(spectra.RecCodes) & "'"
                    SQLs = SQLs & ", DisplayText = '" & SqlText(spectra.Text) & "'"
                    SQLs = SQLs & ", PrinterText = '" & SqlText(spectra.PText) & "'"
                    SQLs = SQLs & ", CustomerReceipt = '" & SqlText(SpectraReceipt) & "'"
                    SQLs = SQLs & ", ShopReceipt = '" & SqlText(TempReceipt) & "'"
                    ' The print routines set lRepeat when this stored value is 1; lRepeat changes
                    ' the label and triggers the SlettLinje call.
                    SQLs = SQLs & ", Repeat = '" & CInt(spectra.Repeat) & "'"
                    SQLs = SQLs & " WHERE ID = " & RegCAT

                    ' Authorized keeps the row ID and sets GLBCardOK. Denied keeps the row but
                    ' returns -3. Any other state deletes the row and returns -1.
                    Select Case spectra.State
                        Case OpusSpectra.StateType.scoAuthorized
                            If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                            GLBCardOK = True
                        Case OpusSpectra.StateType.scoDenied
                            If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDatabaseUpdate)
                            RegCAT = -3
                        Case Else
                            SQLs = "DELETE FROM CAT WHERE ID = " & RegCAT
                            If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDeletingPostInDatabase)
                            RegCAT = -1
                    End Select
                Else
                    ' A failed Purchase deletes the row inserted before it and returns -2.
                    SQLs = "DELETE FROM CAT WHERE ID = " & RegCAT
                    If Not sqlExecute(SQLs, 0, True) Then UserMessage.ShowError(ProjectResources.modCAT_ErrorDeletingPostInDatabase)
                    UserMessage.ShowInformation(ProjectResources.modCAT_CardPaymentIsNotPossible)
                    RegCAT = -2
                End If
                spectra = Nothing
            ' Any other terminal type, including 0 with a positive terminal ID, returns 0.
            Case Else
                RegCAT = 0
        End Select

    End Function    '** RegCAT modCAT


    ''' <summary>
    ''' Prints the card receipts for the current journal row on rptMinikvittering reports. It needs
    ''' prnFaktId above 0 and reads the CAT row referenced by RefTBID. It derives lCardCounter and
    ''' the giro flags from Status and prints the customer and/or shop receipt as GLBCardReceiptType
    ''' allows. It then clears prnFaktId and resets GLBCardReceiptType.
    ''' </summary>
    Sub PrintMiniCAT(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)

        '-----Initialize local variables
        Dim lCardCounter As Integer
        Dim apenGiro As Boolean
        ' XPosten stays True throughout, so the later XPosno = XPosten test holds exactly when
        ' XPosno is True.
        Dim XPosten As Boolean = True
        Dim XPosno As Boolean
        Dim rsFkarClone As ADODB.Recordset = Nothing
        Dim str_SQL As String = ""
        Dim fld_RiStatusTrans As String = ""
        Dim fld_CatReceipt As String = ""
        Dim fld_TerminalText As String = ""
        Dim txt_GiroNotePlace As String = ""
        Dim txt_Signature1 As String = ""
        Dim txt_Signature2 As String = ""
        Dim txt_CustomerCopy As String = ""
        Dim txt_GiroBanner As String = ""
        Dim txt_XPosten As String = ""
        Dim lSeqNbr As Boolean    'True=SeqNo positive >0
        Dim lRepeat As Boolean    'true = siste transaksjonen er annullert
        Dim lEurOnline As Boolean
        Dim TempAmount As Double
        Dim rptShopMini As rptMinikvittering

        On Error GoTo ERR_Renamed

        ' prnFaktId gates the whole print and is set to 0 afterwards, so a repeated call shows the
        ' nothing-to-print message until it is set again.
        If prnFaktId > 0 Then

            ' A RefTBID of 0 or less skips the CAT lookup. All flags stay False, so only the
            ' customer receipt prints, with empty card text.
            If MainOpus.objJr.rs.Fields("RefTBID").Value > 0 Then
                rsFkarClone = New ADODB.Recordset
                str_SQL = "SELECT * FROM CAT WHERE ID = " & MainOpus.objJr.rs.Fields("RefTBID").Value
                rsFkarClone.Open(str_SQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

                If Not rsFkarClone.EOF Then
                    fld_RiStatusTrans = IkkeNull(rsFkarClone.Fields("Status").Value)
                    fld_CatReceipt = (IkkeNull(rsFkarClone.Fields("CustomerReceipt").Value))
                    fld_TerminalText = (IkkeNull(rsFkarClone.Fields("ShopReceipt").Value))
                    TempAmount = IkkeNullTall(rsFkarClone.Fields("Total").Value)
                    ' Repeat = 1 sets lRepeat, which overrides the receipt label and triggers
                    ' SlettLinje at the end.
                    If rsFkarClone.Fields("Repeat").Value = 1 Then
                        lRepeat = True
                    Else
                        lRepeat = False
                    End If
                    ' RegCAT stores pp rows with negated sequence numbers, so only positive
                    ' OpusSpectra numbers set this and enable the signature texts.
                    If rsFkarClone.Fields("SequenceNumber").Value > 0 Then
                        lSeqNbr = True
                    Else
                        lSeqNbr = False
                    End If

                    '----------------------
                    If Len(fld_RiStatusTrans) = 3 And IsNumeric(Mid$(fld_RiStatusTrans, 3, 1)) Then
                        ' The third Status character must be a digit and becomes lCardCounter. A 4
                        ' or 5 sets apenGiro, and with ClearingCompanyID 1 also XPosno. Any second
                        ' character other than A sets apenGiro too. For example, "0A1" gives
                        ' counter 1 and no giro; "0B1" sets apenGiro; "0A5" with ClearingCompanyID
                        ' 1 sets apenGiro and XPosno.
                        lCardCounter = Mid$(fld_RiStatusTrans, 3, 1) 'Antall kvitteringer
                        Select Case lCardCounter
                            Case 4, 5
                                apenGiro = True
                                If rsFkarClone.Fields("ClearingCompanyID").Value = 1 Then
                                    XPosno = True
                                End If
                        End Select
                        Select Case Mid$(fld_RiStatusTrans, 2, 1)
                            Case "A"
                            Case Else
                                apenGiro = True
                        End Select
                    End If

                End If
                ' TerminalType 9 sets lEurOnline, which blanks txt_XPosten, txt_GiroNotePlace and
                ' the signature and giro texts on the shop receipt.
                If IkkeNullInteger(rsFkarClone.Fields("TerminalType").Value) = 9 Then lEurOnline = True 'Skriver ut liten kvittering

                If Not rsFkarClone.State = ObjectStateEnum.adStateClosed Then rsFkarClone.Close()
                rsFkarClone = Nothing
            End If

            ' Each framed line is 37 characters: 1 + 11 spaces + 14 letters + 10 spaces + 1 = 37,
            ' matching the 37 asterisks above and below.
            txt_XPosten = New String("*", 37) _
                        & vbNewLine _
                        & "*" _
                        & New String(" ", 11) _
                        & "RESERVELØSNING" _
                        & New String(" ", 10) _
                        & "*" _
                        & vbNewLine _
                        & New String("*", 37) _
                        & vbNewLine

            ' The same 37-character frame: 1 + 11 + 15 letters + 9 + 1 = 37. It follows the
            ' customer receipt text only when lCardCounter is 5 and XPosno is set.
            txt_CustomerCopy = vbNewLine _
                            & vbNewLine _
                            & New String("*", 37) _
                            & vbNewLine _
                            & "*" _
                            & New String(" ", 11) _
                            & "Kundekvittering" _
                            & New String(" ", 9) _
                            & "*" _
                            & vbNewLine _
                            & New String("*", 37)


CAT_SKRIV_UT:

            ' Initialises WkrPrint for the journal row's BID and RID; PrintLine_Renamed 1 to 7 and
            ' LogoType then fill the header of both receipts.
            WkrPrint.IniWorker(MainOpus.objJr.rs.Fields("BID").Value, MainOpus.objJr.rs.Fields("RID").Value)

            ' The customer receipt prints for CatBothReceipts or CatOnlyCustomerReceipt. The
            ' reminder message shows only when apenGiro is set and both receipts will print.
            If GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Or GLBCardReceiptType = SpectraReceiptType.CatOnlyCustomerReceipt Then

                If apenGiro = True And GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Then
                    UserMessage.ShowInformation("Det vil bli skrevet ut to kvitteringer." & vbCrLf & "Husk signatur og eventuelt kontrollnummer.")
                End If

                Dim rptMiniReceipt As New rptMinikvittering
                With rptMiniReceipt
                    ' A copy shows the copy label and today's date; an original uses the journal
                    ' row's date.
                    If kopia Then
                        .lKopia.Visible = True
                        .Dato.Text = VB6.Format(Date.Today, "Short Date")
                    Else
                        .Dato.Text = VB6.Format(MainOpus.objJr.rs.Fields("Dato").Value, "Short Date")
                    End If
                    .C1.Text = WkrPrint.PrintLine_Renamed(1)
                    .C2.Text = WkrPrint.PrintLine_Renamed(2)
                    .C3.Text = WkrPrint.PrintLine_Renamed(3)
                    .C4.Text = WkrPrint.PrintLine_Renamed(4)
                    .C5.Text = WkrPrint.PrintLine_Renamed(5)
                    .C6.Text = WkrPrint.PrintLine_Renamed(6)
                    .C7.Text = WkrPrint.PrintLine_Renamed(7)
                    .Logo.Image = WkrPrint.LogoType
                    .SetSpes(Spes)
                    .KvittoNr.Text = MainOpus.objJr.rs.Fields("KvittNr").Value
                    .Label4.Text = "Kortbetaling"
                    ' objPas is reloaded for GLBPID when it holds another actor, so the person on
                    ' the receipt matches GLBPID; ActorID 0 leaves the person fields blank.
                    If objPas.ActorID <> GLBPID Then
                        PasVelg((GLBPID), False)
                    End If
                    If objPas.ActorID <> 0 Then
                        .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                        .P2.Text = objPas.PasAdr1
                        .P3.Text = objPas.PasAdr2
                        .P4.Text = (objPas.PasPostNr & " " & objPas.PasPostSted)
                    End If
                    ' Hon > 0 changes the label. lRepeat is checked afterwards, so its label wins
                    ' when both hold.
                    If MainOpus.objJr.rs.Fields("Hon").Value > 0 Then   'Kortrefusjon
                        .Label4.Text = "Kortretur"
                    End If
                    If lRepeat = True Then
                        .Label4.Text = "Annullert kortbet."
                    End If
                    .CardOkey = True 'Kvittering blir ikke skrevet ut uten denne linjen

                    ' lCardCounter 5 with XPosno wraps the card text in txt_XPosten and
                    ' txt_CustomerCopy; every other case prints the stored customer receipt
                    ' unchanged.
                    If lCardCounter = 5 And XPosno = True Then
                        .CardText = txt_XPosten & fld_CatReceipt & txt_CustomerCopy
                    Else
                        .CardText = fld_CatReceipt
                    End If
                    PrintUI.PrintReport(rptMiniReceipt, PrintType.ThermalKvitteringsskriver80mm)
                End With

            End If

CATut_Butikk:
            ' The shop receipt prints for CatBothReceipts or CatOnlyShopReceipt, and only when
            ' apenGiro is set; a status such as "0A1" prints no shop receipt.
            If GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Or GLBCardReceiptType = SpectraReceiptType.CatOnlyShopReceipt Then

                If apenGiro = True Then

                    ' These texts are built only for rows with a positive sequence number;
                    ' otherwise they stay empty and the shop receipt carries just the terminal
                    ' text.
                    If lSeqNbr = True Then
                        txt_GiroNotePlace = vbNewLine _
                                            & vbNewLine _
                                            & "Godkjennes for debitering av min" _
                                            & vbNewLine _
                                            & "konto i henhold til ovenstående"
                        ' The last line is 11 label characters plus 26 underscores, 37 in total;
                        ' txt_Signature2 below is 9 plus 28.
                        txt_Signature1 = vbNewLine _
                                        & vbNewLine _
                                        & "NB! MÅ FYLLES UT" _
                                        & vbNewLine _
                                        & vbNewLine _
                                        & "Bankkortets" _
                                        & vbNewLine _
                                        & "kontrollnr:" _
                                        & New String("_", 26)
                        txt_Signature2 = vbNewLine _
                                        & vbNewLine _
                                        & vbNewLine _
                                        & "Signatur:" _
                                        & New String("_", 28)

                        ' Two framed lines of 37 characters each: 1 + 9 + 18 + 8 + 1 and 1 + 9 +
                        ' 16 + 10 + 1.
                        txt_GiroBanner = vbNewLine _
                                        & vbNewLine _
                                        & New String("*", 37) _
                                        & vbNewLine _
                                        & "*" _
                                        & New String(" ", 9) _
                                        & "Notaen sendes bank" _
                                        & New String(" ", 8) _
                                        & "*" _
                                        & vbNewLine _
                                        & "*" _
                                        & New String(" ", 9) _
                                        & "for registrering" _
                                        & New String(" ", 10) _
                                        & "*" _
                                        & vbNewLine _
                                        & New String("*", 37)

                    End If

                    ' Clears every added text, txt_XPosten included, for TerminalType 9 rows,
                    ' leaving only the stored shop receipt text.
                    If lEurOnline = True Then
                        txt_XPosten = ""
                        txt_GiroNotePlace = ""
                        txt_Signature1 = ""
                        txt_Signature2 = ""
                        txt_GiroBanner = ""
                    End If

                    rptShopMini = New rptMinikvittering
                    With rptShopMini
                        If kopia Then
                            .lKopia.Visible = True
                            .Dato.Text = VB6.Format(Date.Today, "Short Date")
                        Else
                            .Dato.Text = VB6.Format(MainOpus.objJr.rs.Fields("Dato").Value, "Short Date")
                        End If
                        .C1.Text = WkrPrint.PrintLine_Renamed(1)
                        .C2.Text = WkrPrint.PrintLine_Renamed(2)
                        .C3.Text = WkrPrint.PrintLine_Renamed(3)
                        .C4.Text = WkrPrint.PrintLine_Renamed(4)
                        .C5.Text = WkrPrint.PrintLine_Renamed(5)
                        .C6.Text = WkrPrint.PrintLine_Renamed(6)
                        .C7.Text = WkrPrint.PrintLine_Renamed(7)
                        .Logo.Image = WkrPrint.LogoType
                        .KvittoNr.Text = MainOpus.objJr.rs.Fields("KvittNr").Value
                        .Label4.Text = "Kortbetaling"
                        If objPas.ActorID <> GLBPID Then
                            PasVelg((GLBPID), False)
                        End If
                        If objPas.ActorID <> 0 Then
                            .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                            .P2.Text = objPas.PasAdr1
                            .P3.Text = objPas.PasAdr2
                            .P4.Text = (objPas.PasPostNr & " " & objPas.PasPostSted)
                        End If
                        If MainOpus.objJr.rs.Fields("Hon").Value > 0 Then   'Kortrefusjon
                            .Label4.Text = "Kortretur"
                        End If
                        If lRepeat = True Then
                            .Label4.Text = "Annullert kortbet."
                        End If
                        ' The Total column from the CAT row, shown with group separators and two
                        ' decimals in the current culture.
                        .lblPatAvg.Text = VB6.Format(TempAmount, "##,##0.00")
                        ' Status 1 and any other counter give terminal text, txt_GiroNotePlace and
                        ' txt_Signature2. Counter 4 or 5 with XPosno adds txt_XPosten,
                        ' txt_Signature1 and txt_GiroBanner. Counter 4 or 5 without XPosno is the
                        ' same as the default.
                        Select Case lCardCounter
                            Case 1 'FEIL i Status
                                .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                            Case 4, 5 'Åpen giro
                                If XPosno = True Then
                                    If XPosno = XPosten Then
                                        .fldKortInfo.Text = txt_XPosten & fld_TerminalText & txt_GiroNotePlace & txt_Signature1 & txt_Signature2 & txt_GiroBanner
                                    End If
                                Else
                                    .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                                End If
                            Case Else
                                .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                        End Select
                        PrintUI.PrintReport(rptShopMini, PrintType.ThermalKvitteringsskriver80mm)
                    End With
                    rptShopMini = Nothing

                End If

            End If
            ' Cleared only after a normal pass; the error handler leaves prnFaktId unchanged.
            prnFaktId = 0

        Else
            UserMessage.ShowInformation("Ingenting å skrive ut.")
        End If

        ' lRepeat can only be True after the print branch ran, so SlettLinje is called once the
        ' receipts for a Repeat = 1 row are done.
        If lRepeat = True Then
            Journal.DefInstance(200, 200).SlettLinje()
        End If

'Resetter reportCAT
reportCAT_RESET:
        ' Reset so the next print defaults to both receipts; the error path skips this reset.
        GLBCardReceiptType = SpectraReceiptType.CatBothReceipts
        Exit Sub
ERR_Renamed:
        VisErr("PrintCAT")

        ' Only the shop report reference is released on the error path.
        rptShopMini = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as PrintMiniCAT on rptKvittering and rptShopReceipt, with sPTType choosing the
    ''' layout. "BBS" gets a 24-character txt_XPosten, no txt_CustomerCopy and no giro or signature
    ''' texts. Any other value gets the 37-character texts and a smaller fixed-width font for the
    ''' customer report's fldKortInfo. TerminalType 6 additionally sets IsVerifoneTerminal on the
    ''' customer report.
    ''' </summary>
    Sub PrintCAT(ByRef sPTType As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        '-----Initialize local variables        
        Dim lCardCounter As Integer
        Dim apenGiro As Boolean
        Dim XPosten As Boolean = True
        Dim XPosno As Boolean
        Dim rsFkarClone As ADODB.Recordset = Nothing
        Dim str_SQL As String = ""
        Dim fld_RiStatusTrans As String = ""
        Dim fld_CatReceipt As String = ""
        Dim fld_TerminalText As String = ""
        Dim txt_GiroNotePlace As String = ""
        Dim txt_Signature1 As String = ""
        Dim txt_Signature2 As String = ""
        Dim txt_CustomerCopy As String = ""
        Dim txt_GiroBanner As String = ""
        Dim txt_XPosten As String = ""
        Dim lSeqNbr As Boolean    'True=SeqNo positive >0
        Dim lRepeat As Boolean    'true = siste transaksjonen er annullert
        Dim lVerifone As Boolean = False
        Dim lEurOnline As Boolean
        Dim TempAmount As Double
        Dim rptShop As rptShopReceipt


        On Error GoTo ERR_Renamed

        If prnFaktId > 0 Then

            If MainOpus.objJr.rs.Fields("RefTBID").Value > 0 Then
                rsFkarClone = New ADODB.Recordset
                str_SQL = "SELECT * FROM CAT WHERE ID = " & MainOpus.objJr.rs.Fields("RefTBID").Value
                rsFkarClone.Open(str_SQL, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

                If Not rsFkarClone.EOF Then
                    fld_RiStatusTrans = IkkeNull(rsFkarClone.Fields("Status").Value)
                    fld_CatReceipt = (IkkeNull(rsFkarClone.Fields("CustomerReceipt").Value))
                    fld_TerminalText = (IkkeNull(rsFkarClone.Fields("ShopReceipt").Value))
                    TempAmount = IkkeNullTall(rsFkarClone.Fields("Total").Value)
                    If rsFkarClone.Fields("Repeat").Value = 1 Then
                        lRepeat = True
                    Else
                        lRepeat = False
                    End If
                    If rsFkarClone.Fields("SequenceNumber").Value > 0 Then
                        lSeqNbr = True
                    Else
                        lSeqNbr = False
                    End If

                    '----------------------
                    If Len(fld_RiStatusTrans) = 3 And IsNumeric(Mid$(fld_RiStatusTrans, 3, 1)) Then
                        lCardCounter = Mid$(fld_RiStatusTrans, 3, 1) 'Antall kvitteringer
                        Select Case lCardCounter
                            Case 4, 5
                                apenGiro = True
                                If rsFkarClone.Fields("ClearingCompanyID").Value = 1 Then
                                    XPosno = True
                                End If
                        End Select
                        Select Case Mid$(fld_RiStatusTrans, 2, 1)
                            Case "A"
                            Case Else
                                apenGiro = True
                        End Select
                    End If

                End If

                ' TerminalType 6 sets lVerifone and 9 sets lEurOnline; other values set neither.
                Select Case IkkeNullInteger(rsFkarClone.Fields("TerminalType").Value)
                    Case 6
                        lVerifone = True
                    Case 9
                        lEurOnline = True
                End Select

                If Not rsFkarClone.State = ObjectStateEnum.adStateClosed Then rsFkarClone.Close()
                rsFkarClone = Nothing

            End If

            ' This frame is 24 wide: 1 + 4 + 14 + 4 + 1 = 24. txt_CustomerCopy stays empty on this
            ' path, so counter 5 with XPosno adds only this frame before the receipt.
            If sPTType = "BBS" Then
                txt_XPosten = New String("*", 24) _
                            & vbNewLine & "*" _
                            & New String(" ", 4) _
                            & "RESERVELØSNING" _
                            & New String(" ", 4) _
                            & "*" _
                            & vbNewLine _
                            & New String("*", 24) _
                            & vbNewLine
            Else
                ' The same 37-character frames as in PrintMiniCAT.
                txt_XPosten = New String("*", 37) _
                            & vbNewLine _
                            & "*" _
                            & New String(" ", 11) _
                            & "RESERVELØSNING" _
                            & New String(" ", 10) _
                            & "*" _
                            & vbNewLine _
                            & New String("*", 37) _
                            & vbNewLine

                txt_CustomerCopy = vbNewLine _
                                & vbNewLine _
                                & New String("*", 37) _
                                & vbNewLine _
                                & "*" _
                                & New String(" ", 11) _
                                & "Kundekvittering" _
                                & New String(" ", 9) _
                                & "*" _
                                & vbNewLine _
                                & New String("*", 37)
            End If


CAT_SKRIV_UT:
            WkrPrint.IniWorker(MainOpus.objJr.rs.Fields("BID").Value, MainOpus.objJr.rs.Fields("RID").Value)

            ' The same receipt-type rule and reminder message as in PrintMiniCAT.
            If GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Or GLBCardReceiptType = SpectraReceiptType.CatOnlyCustomerReceipt Then

                If apenGiro = True And GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Then
                    UserMessage.ShowInformation("Det vil bli skrevet ut to kvitteringer." & vbCrLf & "Husk signatur og eventuelt kontrollnummer.")
                End If

                Dim rptKvitt As New rptKvittering
                With rptKvitt
                    ' Tells rptKvittering whether the CAT row came from TerminalType 6.
                    .IsVerifoneTerminal = lVerifone
                    If kopia Then
                        .lKopia.Visible = True
                        .Dato.Text = VB6.Format(Date.Today, "Short Date")
                    Else
                        .Dato.Text = VB6.Format(MainOpus.objJr.rs.Fields("Dato").Value, "Short Date")
                    End If
                    .C1.Text = WkrPrint.PrintLine_Renamed(1)
                    .C2.Text = WkrPrint.PrintLine_Renamed(2)
                    .C3.Text = WkrPrint.PrintLine_Renamed(3)
                    .C4.Text = WkrPrint.PrintLine_Renamed(4)
                    .C5.Text = WkrPrint.PrintLine_Renamed(5)
                    .C6.Text = WkrPrint.PrintLine_Renamed(6)
                    .C7.Text = WkrPrint.PrintLine_Renamed(7)
                    .Logo.Image = WkrPrint.LogoType
                    .Spes = Spes
                    .KvittoNr.Text = MainOpus.objJr.rs.Fields("KvittNr").Value
                    .Label4.Text = "Kortbetaling"
                    If objPas.ActorID <> GLBPID Then
                        PasVelg((GLBPID), False)
                    End If
                    If objPas.ActorID <> 0 Then
                        ' This layout also prints objPas.Code1 and looks up the postal place with
                        ' FinnPoststed from the postal number, instead of using PasPostSted.
                        .PasNr.Text = CType(objPas.Code1, String)
                        .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                        .P2.Text = objPas.PasAdr1
                        .P3.Text = objPas.PasAdr2
                        .P4.Text = (objPas.PasPostNr & " " & FinnPoststed(objPas.PasPostNr))
                    End If
                    If MainOpus.objJr.rs.Fields("Hon").Value > 0 Then   'Kortrefusjon
                        .Label4.Text = "Kortretur"
                    End If
                    If lRepeat = True Then
                        .Label4.Text = "Annullert kortbet."
                    End If
                    .CardOK = True 'Kvittering blir ikke skrevet ut uten denne linjen
                    ' As in PrintMiniCAT; for BBS the wrap adds only txt_XPosten, because
                    ' txt_CustomerCopy is empty.
                    If lCardCounter = 5 And XPosno = True Then
                        .CardReceipt = txt_XPosten & fld_CatReceipt & txt_CustomerCopy
                    Else
                        .CardReceipt = fld_CatReceipt
                    End If
                    ' For any sPTType other than BBS, fldKortInfo gets Courier New at 5.6 pt; BBS
                    ' keeps the report's own font.
                    If Not sPTType = "BBS" Then
                        .fldKortInfo.Font = New Drawing.Font("Courier New", 5.6!)
                    End If
                    ' The print job title carries the receipt number.
                    PrintUI.PrintReport(rptKvitt, "Kvittering " & .KvittoNr.Text, PrintType.ThermalKvitteringsskriver80mm)
                End With

            End If

CATut_Butikk:
            ' Printed only for CatBothReceipts or CatOnlyShopReceipt and only when apenGiro is
            ' set, as in PrintMiniCAT.
            If GLBCardReceiptType = SpectraReceiptType.CatBothReceipts Or GLBCardReceiptType = SpectraReceiptType.CatOnlyShopReceipt Then
                If apenGiro = True Then
                    ' For BBS these texts are forced empty, so the shop receipt shows the stored
                    ' terminal text, plus the 24-character txt_XPosten for counter 4 or 5 with
                    ' XPosno.
                    If sPTType = "BBS" Then
                        txt_GiroNotePlace = ""
                        txt_Signature1 = ""
                        txt_Signature2 = ""
                        txt_GiroBanner = ""
                    Else
                        If lSeqNbr = True Then
                            txt_GiroNotePlace = vbNewLine _
                                                & vbNewLine _
                                                & "Godkjennes for debitering av min" _
                                                & vbNewLine _
                                                & "konto i henhold til ovenstående"
                            txt_Signature1 = vbNewLine _
                                            & vbNewLine _
                                            & "NB! MÅ FYLLES UT" _
                                            & vbNewLine _
                                            & vbNewLine _
                                            & "Bankkortets" _
                                            & vbNewLine _
                                            & "kontrollnr:" _
                                            & New String("_", 26)
                            txt_Signature2 = vbNewLine _
                                            & vbNewLine _
                                            & vbNewLine _
                                            & "Signatur:" _
                                            & New String("_", 28)

                            txt_GiroBanner = vbNewLine _
                                            & vbNewLine _
                                            & New String("*", 37) _
                                            & vbNewLine _
                                            & "*" _
                                            & New String(" ", 9) _
                                            & "Notaen sendes bank" _
                                            & New String(" ", 8) _
                                            & "*" _
                                            & vbNewLine _
                                            & "*" _
                                            & New String(" ", 9) _
                                            & "for registrering" _
                                            & New String(" ", 10) _
                                            & "*" _
                                            & vbNewLine _
                                            & New String("*", 37)

                        End If

                    End If

                    ' TerminalType 9 clears txt_XPosten as well, for BBS and non-BBS alike.
                    If lEurOnline = True Then
                        txt_XPosten = ""
                        txt_GiroNotePlace = ""
                        txt_Signature1 = ""
                        txt_Signature2 = ""
                        txt_GiroBanner = ""
                    End If

                    rptShop = New rptShopReceipt
                    With rptShop
                        If kopia Then
                            .lKopia.Visible = True
                            .Dato.Text = VB6.Format(Date.Today, "Short Date")
                        Else
                            .Dato.Text = VB6.Format(MainOpus.objJr.rs.Fields("Dato").Value, "Short Date")
                        End If
                        .C1.Text = WkrPrint.PrintLine_Renamed(1)
                        .C2.Text = WkrPrint.PrintLine_Renamed(2)
                        .C3.Text = WkrPrint.PrintLine_Renamed(3)
                        .C4.Text = WkrPrint.PrintLine_Renamed(4)
                        .C5.Text = WkrPrint.PrintLine_Renamed(5)
                        .C6.Text = WkrPrint.PrintLine_Renamed(6)
                        .C7.Text = WkrPrint.PrintLine_Renamed(7)
                        .Logo.Image = WkrPrint.LogoType
                        .KvittoNr.Text = MainOpus.objJr.rs.Fields("KvittNr").Value
                        .Label4.Text = "Kortbetaling"
                        If objPas.ActorID <> GLBPID Then
                            PasVelg((GLBPID), False)
                        End If
                        If objPas.ActorID <> 0 Then
                            .PasNr.Text = CType(objPas.Code1, String)
                            .P1.Text = objPas.PasFNavn & " " & objPas.PasENavn
                            .P2.Text = objPas.PasAdr1
                            .P3.Text = objPas.PasAdr2
                            .P4.Text = (objPas.PasPostNr & " " & FinnPoststed(objPas.PasPostNr))
                        End If
                        If MainOpus.objJr.rs.Fields("Hon").Value > 0 Then   'Kortrefusjon
                            .Label4.Text = "Kortretur"
                        End If
                        If lRepeat = True Then
                            .Label4.Text = "Annullert kortbet."
                        End If
                        .lblPatAvg.Text = VB6.Format(TempAmount, "##,##0.00")
                        ' The same counter selection as in PrintMiniCAT; XPosten is never changed
                        ' from True here either.
                        Select Case lCardCounter
                            Case 1 'FEIL i Status
                                .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                            Case 4, 5 'Åpen giro
                                If XPosno = True Then
                                    If XPosno = XPosten Then
                                        .fldKortInfo.Text = txt_XPosten & fld_TerminalText & txt_GiroNotePlace & txt_Signature1 & txt_Signature2 & txt_GiroBanner
                                    End If
                                Else
                                    .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                                End If
                            Case Else
                                .fldKortInfo.Text = fld_TerminalText & txt_GiroNotePlace & txt_Signature2
                        End Select
                        PrintUI.PrintReport(rptShop, "Kvittering2 " & .KvittoNr.Text, PrintType.ThermalKvitteringsskriver80mm)
                    End With
                    rptShop = Nothing
                End If
            End If
            ' Cleared only on a normal pass, so a failed print can be retried with the same
            ' prnFaktId.
            prnFaktId = 0

        Else
            UserMessage.ShowInformation("Ingenting å skrive ut.")
        End If

        ' SlettLinje runs only after the receipts for a row with Repeat = 1 have been printed.
        If lRepeat = True Then
            Journal.DefInstance(200, 200).SlettLinje()
        End If

'Resetter reportCAT
reportCAT_RESET:
        ' Reset so the next call prints both receipts unless the caller sets GLBCardReceiptType
        ' again; the error path skips it.
        GLBCardReceiptType = SpectraReceiptType.CatBothReceipts
        Exit Sub
ERR_Renamed:
        ' On error, only the shop report reference is released; prnFaktId and GLBCardReceiptType
        ' keep their values.
        VisErr("PrintCAT")

        rptShop = Nothing
    End Sub    '** PrintCAT modCAT
End Module
