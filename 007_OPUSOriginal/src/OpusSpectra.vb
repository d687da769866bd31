' Runs a card payment through the ScoCli32.dll client inside a modal dialog, and builds the text
' of the customer and shop receipts. Callers set the amount, cashier and shop-line properties,
' which pack each value into fixed-width text fields, and then call Purchase. Purchase lays out
' the receipt header and detail, shows frmSpectra and sends the opening request while the state is
' idle. After that, a form timer polls ReceiveTrans, and the OK and Cancel handlers move the
' exchange on according to State. New reads registry settings and loads the DLL, and Finalize
' frees it.
Imports System.Runtime.InteropServices
Imports OPUS.UI.General
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class OpusSpectra

#Region "Private Declarations"

  ''' <summary>
  ''' LoadLibrary and FreeLibrary bracket the lifetime of ScoCli32.dll. The initializer loads it
  ''' from the folder named in the registry, and Class_Terminate_Renamed frees it only when the
  ''' returned handle is positive.
  ''' </summary>
  Private Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
  Private Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer

#End Region

#Region "API Declarations"

  Private Declare Function SendTrans Lib "ScoCli32.dll" (ByRef Server As TScoSrv, ByRef Client As TScoCli, ByVal Trans As String, ByVal TransSize As Short, ByVal Wnd As Integer, ByVal Msg As Short) As Integer
  ''' <summary>
  ''' ReceiveTrans fills a caller-supplied string buffer and takes its size by reference.
  ''' tmrMsg_Tick passes a buffer of 512 spaces and reads the integer result as a MsgType code.
  ''' </summary>
  Private Declare Function ReceiveTrans Lib "ScoCli32.dll" (ByVal SessionHandle As Integer, ByVal Buf As String, ByRef BufSize As Short) As Integer
  Private Declare Function AbortSession Lib "ScoCli32.dll" (ByVal SessionHandle As Integer) As Integer
  ''' <summary>
  ''' Fills the DLL's major and minor numbers, which Version joins as "major.minor" for the dialog
  ''' caption.
  ''' </summary>
  Private Declare Sub GetVersion Lib "ScoCli32.dll" (ByRef MajorVersion As Integer, ByRef MinorVersion As Integer)

#End Region

#Region "Constants"

  ''' <summary>
  ''' Size in characters of the receive buffer. It matches the 512-character Data field of
  ''' TScoDataString, and tmrMsg_Tick passes it to ReceiveTrans as the buffer size.
  ''' </summary>
  Private Const scoBufferSize As Short = 512
  Private scoMagneticTrack1 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1, "H")
  Private scoMagneticTrack2 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1, "D")
  Private scoManualTrack1 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1, "X")
  Private scoManualTrack2 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1, "T")
  Private scoSignatureID As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1, "@")
  Private scoPinID As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1, "A")

#End Region

#Region "Enumerations"

  ''' <summary>
  ''' Answer codes for the A44 reply. The values 0 to 9 also index sAnswerString, and the
  ''' one-character AnswFlg field stores them as a single digit.
  ''' </summary>
  Public Enum AnswerType
    scoOK = 0
    scoSeeText = 1
    scoInvalidDestID = 2
    scoInvalidAmount = 3
    scoDebTypeRequired = 4
    scoPurchaseDenied = 5
    scoAmountUnderFloorLimit = 6
    scoAmountOverFloorLimit = 7
    scoContactCardIssuer = 8
    scoCouldNotCancelOrReadTrans = 9
  End Enum

  Public Enum ApprovalSourceType
    scoOnlineApproval = 1
    scoDeviceGeneratedApproval = 3
    scoManualApproval = 4
    scoOfflineApproval = 5
  End Enum

  Public Enum CardType
    scoUnknown = 0
    scoBankAccount = 1
    scoCredit = 2
  End Enum

  ''' <summary>
  ''' Codes for the A28 confirmation reply. The values 0 to 5 index sConfirmAnswerString.
  ''' </summary>
  Public Enum ConfirmAnswerType
    scoConfirmOK = 0
    scoConfirmInvalidLocalSiteNumber = 1
    scoConfirmInvalidDestinationID = 2
    scoConfirmInvalidAmount = 3
    scoConfirmInvalidOtNbr = 4
    scoConfirmInvalidGuestNbr = 5
  End Enum

  ''' <summary>
  ''' Decides whether an a28 confirmation accepts or deletes a held transaction. cmdOK sends
  ''' scoConfirm and cmdCancel sends scoDelete from the hold state, and tmrMsg_Tick branches on
  ''' ConFlg when the A28 reply arrives.
  ''' </summary>
  Public Enum ConfirmType
    scoConfirm = 0
    scoDelete = 1
  End Enum

  Public Enum ExtraType
    scoNoExtra = 0
    scoExtra = 1
    scoAddendumFileExists = 9
  End Enum

  Public Enum HandlingType
    scoOffline = 0
    scoOnline = 1
  End Enum

  Public Enum MACType
    scoNoMAC = 0
    scoMAC_ISO = 1
    scoMAC_DUKT = 2
  End Enum

  ''' <summary>
  ''' Result codes of ReceiveTrans as tmrMsg_Tick reads them. Each code also indexes sMsgString,
  ''' which has slots 0 to 8; index 5 has no member and is given no text.
  ''' </summary>
  Public Enum MsgType
    scoNone = 0
    scoResultOK = 1
    scoParseOK = 2
    scoParseError = 3
    scoDisconnected = 4
    scoResultParseError = 6
    scoServerTimeout = 7
    scoUnknownSession = 8
  End Enum

  Public Enum ReceiveTransName
    scoRcv_A28 = 28
    scoRcv_A44 = 44
    scoRcv_A54 = 54
    scoRcv_Q90 = 90
  End Enum

  ''' <summary>
  ''' Marks a request as ordinary or as a reversal. The receipt builders print a reversal banner
  ''' only for scoReversal, and scoRepeat and scoReversalAndRepeat match neither receipt case.
  ''' </summary>
  Public Enum RepeatType
    scoOrdinary = 0
    scoReversal = 1
    scoRepeat = 2
    scoReversalAndRepeat = 3
  End Enum

  Public Enum ReportRequestType
    scoTerminalTransactions = 3
    scoCashierTransactions = 4
    scoTotalTransactions = 5
    scoTerminalOfflineTransactions = 23
    scoCashierOfflineTransactions = 24
    scoTotalOfflineTransactions = 25
    scoTerminalRejectedTransactions = 33
    scoCashierRejectedTransactions = 34
  End Enum

  Public Enum ResultType
    scoSuccess = 0
    scoFailure = 1
  End Enum

  Public Enum SendTransName
    scoSnd_a28 = 28
    scoSnd_a44 = 44
    scoSnd_a54 = 54
    scoSnd_q90 = 90
  End Enum

  ''' <summary>
  ''' Lifecycle states read through State. The OK and Cancel handlers dispatch on them, so a state
  ''' without a case there makes the button do nothing.
  ''' </summary>
  Public Enum StateType
    scoClosed = 1
    scoIdle = 2
    scoBusy = 3
    scoHold = 4
    scoAuthorized = 5
    scoDenied = 6
    scoError = 7
    scoReversed = 8
  End Enum

  Public Enum TrackType
    scoTrackNotPresent = 0
    scoTrackPresent = 1
  End Enum

  Public Enum TransType
    scoCheckin = 0
    scoPurchase = 1
    scoRefund = 2
    scoCorrection = 3
    scoOnlyAuthorize = 4
  End Enum

  Public Enum VerificationType
    scoSignature = 0
    scoDUKT = 1
    scoLocalPIN = 2
  End Enum

#End Region

#Region "Receive Data Structures"

  ''' <summary>
  ''' Approval details of the last answer. tmrMsg_Tick offers a reversal only when ApprovalSource is
  ''' scoOnlineApproval.
  ''' </summary>
  Private Structure TScoStatus
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim AccountVerMethod As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim CardholderVerMethod As String
    Dim ApprovalSource As ApprovalSourceType
  End Structure

  ''' <summary>
  ''' Fixed-width layout of an A28 confirmation reply: the shared 30-character header, followed by
  ''' fields whose widths match the member buffers of the same names, such as 20 for CardNbr and 32
  ''' for Text.
  ''' </summary>
  Private Structure TScoAnswer_A28
    Dim Header As TScoTransHeader
    <VBFixedString(3), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Dim Cashier As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim GuestNr As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Amount As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim AnswFlg As String
    <VBFixedString(6), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=6)> Dim OtNbr As String
    <VBFixedString(6), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=6)> Dim CntrlNbr As String
    <VBFixedString(3), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Dim Status As String
    <VBFixedString(20), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=20)> Dim CardNbr As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim ClrCmpny As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim ClrTxt As String
    <VBFixedString(32), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Dim Text As String
  End Structure

  ''' <summary>
  ''' Fixed-width layout of an A44 purchase reply. It ends with a three-character length and a
  ''' 100-character PText block, which the receipt builders print when it is not blank.
  ''' </summary>
  Private Structure TScoAnswer_A44
    Dim Header As TScoTransHeader
    <VBFixedString(3), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Dim Cashier As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim GuestNr As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim CrdAmnt As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Cabamnt As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim AnswFlg As String
    <VBFixedString(6), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=6)> Dim OtNbr As String
    <VBFixedString(6), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=6)> Dim CntrlNbr As String
    <VBFixedString(3), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Dim Status As String
    <VBFixedString(20), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=20)> Dim CardNbr As String
    <VBFixedString(4), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=4)> Dim ExpDat As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim ClrCmpny As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim ClrTxt As String
    <VBFixedString(2), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=2)> Dim AuthSrc As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim CurBonus As String
    <VBFixedString(2), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=2)> Dim Reserved As String           'Reserved for future use
    <VBFixedString(4), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=4)> Dim RecCodes As String           'Transaction receipt codes
    <VBFixedString(2), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=2)> Dim Rcode As String              'Transaction receipt code
    <VBFixedString(2), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=2)> Dim Filler As String
    <VBFixedString(32), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Dim Text As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Mac As String                'MAC value
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Afpk As String               'Kortleser takstdatatype
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Extfunc As String            'Extended functions follow
    <VBFixedString(3), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Dim Len_Renamed As String        'Varible data length
    <VBFixedString(100), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=100)> Dim PText As String
  End Structure

  ''' <summary>
  ''' Wraps a 512-character buffer so that a whole request or reply can be passed as one value to
  ''' the send and receive routines.
  ''' </summary>
  Private Structure TScoDataString
    <VBFixedString(512), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=512)> Dim Data As String
  End Structure

  ''' <summary>
  ''' One payment line of the receipt detail. PaymentDescription cuts descriptions to 27 characters
  ''' so they fit the description column.
  ''' </summary>
  Private Structure TScoPaymentDetails
    Dim Description As String
    Dim Amount As Decimal
  End Structure

  ''' <summary>
  ''' Receipt lines built by the Create functions. The used entries start at index 1 and index 0
  ''' stays empty, so every reader loops from 1 to UBound.
  ''' </summary>
  Private Structure TScoReceipt
    Dim Header() As String
    Dim Detail() As String
    Dim Answer() As String
    Dim Footer() As String
  End Structure

  ''' <summary>
  ''' Window handle, session handle and message number for one ScoCli32 session. Purchase stores the
  ''' dialog's window handle, and the send paths store the session handle that the timer and
  ''' AbortSession use.
  ''' </summary>
  Private Structure TScoSession
    Dim lHWnd As Integer
    Dim lHandle As Integer
    Dim lMsg As Integer
  End Structure

#End Region

#Region "Send Data Structures"

  ''' <summary>
  ''' Common 30-character header (3+8+4+4+4+7) shared by requests and replies. The setters of
  ''' TrType, LocSite, sID, DID, SeqNbr and RetInfo keep each field at its declared width.
  ''' </summary>
  Private Structure TScoTransHeader
    <VBFixedString(3), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Dim strType As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim sLocSite As String
    <VBFixedString(4), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=4)> Dim sSID As String
    <VBFixedString(4), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=4)> Dim sDID As String
    <VBFixedString(4), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=4)> Dim sSeqNbr As String
    <VBFixedString(7), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=7)> Dim sRetInfo As String
  End Structure

  ''' <summary>
  ''' Server endpoint passed by reference to SendTrans. ServerAddress stores at most 49 characters
  ''' plus a terminating NUL in the 50-character field.
  ''' </summary>
  Private Structure TScoSrv
    <VBFixedString(50), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=50)> Dim sAddress As String
    Dim lPort As Integer
  End Structure

  ''' <summary>
  ''' Client identity passed by reference to SendTrans. ClientShop and ClientComputer each keep at
  ''' most 21 characters plus a NUL within 22.
  ''' </summary>
  Private Structure TScoCli
    <VBFixedString(22), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=22)> Dim sShop As String
    <VBFixedString(22), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=22)> Dim sComputer As String
  End Structure

  ''' <summary>
  ''' Layout of the a28 confirmation request. ConFlg carries a ConfirmType digit, and CntrlNbr
  ''' carries the six-character control number typed into txtControlNumber.
  ''' </summary>
  Private Structure TScoTrans_a28
    Dim Header As TScoTransHeader
    <VBFixedString(3), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Dim Cashier As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim GuestNr As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Amount As String
    <VBFixedString(6), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=6)> Dim OtNbr As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim ConFlg As String
    <VBFixedString(6), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=6)> Dim CntrlNbr As String
    <VBFixedString(10), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=10)> Dim Research As String
    <VBFixedString(15), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=15)> Dim DistCode As String
  End Structure

  ''' <summary>
  ''' Layout of the a44 purchase request. Amounts are eight digits with an implied two-place decimal
  ''' point, as the amount setters produce them, and the one-character fields each hold one enum
  ''' digit.
  ''' </summary>
  Private Structure TScoTrans_a44
    Dim Header As TScoTransHeader
    <VBFixedString(3), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Dim Cashier As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim GuestNr As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim CrdAmnt As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Cabamnt As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Bonamnt As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Totamnt As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Vat As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Bonline As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Checkin As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Debtype As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Extra As String
    <VBFixedString(12), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=12)> Dim Date_Renamed As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Mtype As String
    <VBFixedString(20), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=20)> Dim Ksn As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Mac As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Vertyp As String
    <VBFixedString(16), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=16)> Dim Pin As String
    <VBFixedString(2), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=2)> Dim PINlgt As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Afpk As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Trk2flg As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Trk3flg As String
    <VBFixedString(10), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=10)> Dim Research As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Repeat As String
    <VBFixedString(16), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=16)> Dim Message As String
  End Structure

  ''' <summary>
  ''' Purchase-request layout that carries card number, expiry and a three-character card code in
  ''' place of the PIN and track fields of a44. Its Cashier field is eight characters wide, not
  ''' three.
  ''' </summary>
  Private Structure TScoTrans_a45
    Dim Header As TScoTransHeader
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Cashier As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim GuestNr As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim CrdAmnt As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Cabamnt As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Bonamnt As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Totamnt As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Vat As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Bonline As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Checkin As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Debtype As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Extra As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Cardread As String
    <VBFixedString(20), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=20)> Dim CardNbr As String
    <VBFixedString(4), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=4)> Dim ExpDat As String
    <VBFixedString(3), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=3)> Dim Cvc As String
    <VBFixedString(10), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=10)> Dim Research As String
    <VBFixedString(12), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=12)> Dim Date_Renamed As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim Mtype As String
    <VBFixedString(20), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=20)> Dim Ksn As String
    <VBFixedString(8), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=8)> Dim Mac As String
    <VBFixedString(1), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=1)> Dim rpt As String
    <VBFixedString(16), MarshalAs(UnmanagedType.ByValTStr, SizeConst:=16)> Dim Message As String
  End Structure

#End Region

#Region "Variable Declarations"

  Private Server As TScoSrv
  Private Client As TScoCli
  Private Header As TScoTransHeader
  Private Session As TScoSession
  Private lMajorVersion As Integer
  Private lMinorVersion As Integer
  ''' <summary>
  ''' Backing value of State. The Create functions and the error handlers set it to scoError or
  ''' scoClosed, and every button click reads it to decide what to do.
  ''' </summary>
  Private SpectraState As StateType
  Private SpectraResult As ResultType
  Private SpectraStatus As TScoStatus
  Private sScoCliPath As String
  ''' <summary>
  ''' Module handle from LoadLibrary. It stays zero when Client_Path is unset or the file is not
  ''' found, and then Class_Terminate_Renamed neither frees a library nor restores the directory.
  ''' </summary>
  Private hScoCliInst As Integer
  Private dtmDateTime As Date
  ''' <summary>
  ''' Each transaction field lives in a FixedLengthString sized to its width in the message.
  ''' Assigning to .Value pads with spaces or cuts to that length, so the property setters only have
  ''' to align and truncate.
  ''' </summary>
  Private sCashier As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(3)
  Private sGuestNr As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(8)
  Private sCrdAmnt As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(8)
  Private sCabAmnt As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(8)
  Private sBonAmnt As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(8)
  Private sTotAmnt As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(8)
  Private sVAT As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(8)
  Private sBOnline As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sCheckin As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sDebType As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sExtra As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sDateTime As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(12)
  Private sMType As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sKSn As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(20)
  Private sMAC As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(8)
  Private sVerTyp As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sPIN As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(16)
  Private sPINLgt As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(2)
  Private sAfpk As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sTrk2Flg As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sTrk3Flg As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sResearch As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(10)
  Private sRepeat As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sMessage As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(16)
  Private sAmount As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(8)
  Private sOtNbr As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(6)
  Private sCntrlNbr As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(6)
  Private sConFlg As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sDistCode As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(15)
  Private sAnswFlg As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sConAnswFlg As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sStatus As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(3)
  Private sCardNbr As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(20)
  Private sExpDat As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(4)
  Private sClrCmpny As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sClrTxt As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(8)
  Private sAuthSrc As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(2)
  Private sCurBonus As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(8)
  Private sReserved As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(2)
  Private sRecCodes As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(4)
  Private sRCode As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(2)
  Private sFiller As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(2)
  Private sText As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(32)
  Private sExtfunc As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(1)
  Private sTxtLen As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(3)
  Private sPText As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(100)
  Private sCashierName As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(12)
  ''' <summary>
  ''' Shop lines for the receipt header, cut to 37 characters by ShopDetail. CreateReceiptHeader
  ''' reads indexes 1 to 9.
  ''' </summary>
  Private sShopDetail(9) As String
  Private sPaymentDetail(9) As TScoPaymentDetails
  Private Receipt As TScoReceipt
  Private ShopReceipt As TScoReceipt
  ''' <summary>
  ''' Customer and shop receipt lines copied out by tmrMsg_Tick, with their counts in lAnswerLength
  ''' and lShopReceiptLength. Index 1 onward is used.
  ''' </summary>
  Private sAnswerText(50) As String
  Private lAnswerLength As Integer
  Private sShopReceiptText(50) As String
  Private lShopReceiptLength As Integer
  Private lLastSentSeqNbr As Integer
  Private lLastReceivedSeqNbr As Integer
  Private SendBuffer As TScoDataString
  Private ReceiveBuffer As TScoDataString
  ''' <summary>
  ''' Column buffers for the 37-character receipt line. Each name gives a start and end column, and
  ''' the length is the difference; for example, sTempCol_13_37 holds 24. Because .Value pads or
  ''' cuts to that length, joining two or three of them puts text at the same columns on every line.
  ''' </summary>
  Private sTempCol_0_3 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(3)
  Private sTempCol_0_13 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(13)
  Private sTempCol_0_17 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(17)
  Private sTempCol_0_27 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(27)
  Private sTempCol_0_37 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(37)
  Private sTempCol_3_13 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(10)
  Private sTempCol_13_37 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(24)
  Private sTempCol_17_27 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(10)
  Private sTempCol_27_37 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(10)
  ''' <summary>
  ''' Set in Purchase to the dialog and its controls. WithEvents makes this class's handlers fire
  ''' for them, and Purchase sets them back to Nothing after the dialog closes.
  ''' </summary>
  Private WithEvents frmStatus As System.Windows.Forms.Form
  ''' <summary>
  ''' Status texts indexed by MsgType, answer texts indexed by AnswerType, and confirmation texts
  ''' indexed by ConfirmAnswerType. All three are filled in the initializer.
  ''' </summary>
  Private sMsgString(8) As String
  Private sAnswerString(9) As String
  Private sConfirmAnswerString(5) As String
  Private WithEvents tmrMsg As System.Windows.Forms.Timer
  Private WithEvents txtControlNumber As System.Windows.Forms.TextBox
  Private WithEvents lblControlNumber As System.Windows.Forms.Label
  Private WithEvents lstHeader As System.Windows.Forms.ListBox
  Private WithEvents lstDetail As System.Windows.Forms.ListBox
  Private WithEvents lstAnswer As System.Windows.Forms.ListBox
  Private WithEvents lblStatus As System.Windows.Forms.Label
  Private WithEvents cmdOK As System.Windows.Forms.Button
  Private WithEvents cmdCancel As System.Windows.Forms.Button
  Private WithEvents List As System.Windows.Forms.ListBox

#End Region


#Region "Private Procedures"

  ''' <summary>
  ''' Right-aligns Source in a zero-filled field as wide as Dest's current length: it puts zeros in
  ''' front and keeps the rightmost Len(Dest) characters. Dest must already have the target width.
  ''' For example, Dest "0000" and Source "7" give "0007", and a longer Source such as "12345" keeps
  ''' its last four characters, giving "2345".
  ''' </summary>
  Private Sub PadNumString(ByRef Dest As String, ByRef Source As String)

    Dest = VB.Right(New String("0", VB.Len(Dest)) & Source, VB.Len(Dest))

  End Sub

  ''' <summary>
  ''' Same alignment as PadNumString but filled with spaces. For example, an eight-character Dest
  ''' and "42" give six spaces followed by "42".
  ''' </summary>
  Private Sub PadAlphaString(ByRef Dest As String, ByRef Source As String)

    Dest = VB.Right(New String(" ", VB.Len(Dest)) & Source, VB.Len(Dest))

  End Sub

  ''' <summary>
  ''' Reads the last sent number from the OPUS/CAT registry settings (default "0") and returns the
  ''' one after it. The value wraps so the result stays within 1 to 9999 and fits the four-digit
  ''' header field, so 9999 leads to 1. A non-numeric setting makes CInt raise an error in the
  ''' caller.
  ''' </summary>
  Private Function GetNextSequenceNumber() As Integer

    Dim sSeqNbr As String
    Dim lNextSeqNbr As Integer

    sSeqNbr = GetSetting("OPUS", "CAT", "LastSentSequenceNumber", "0")
    lLastSentSeqNbr = CInt(sSeqNbr)
    If lLastSentSeqNbr >= 9999 Then lLastSentSeqNbr = 0

    lNextSeqNbr = lLastSentSeqNbr + 1
    GetNextSequenceNumber = lNextSeqNbr

  End Function

  Private Function CreateReceiptHeader() As ResultType
    Dim iLine As Short
    Dim DateTime As String

    On Error GoTo PROC_ERR

    ReDim Receipt.Header(1)
    Receipt.Header(1) = Me.ShopDetail(1)
    For iLine = 2 To 9
      If Me.ShopDetail(iLine) <> "" Then
        ReDim Preserve Receipt.Header(UBound(Receipt.Header) + 1)
        Receipt.Header(UBound(Receipt.Header)) = Me.ShopDetail(iLine)
      End If
    Next iLine

    ReDim Preserve Receipt.Header(UBound(Receipt.Header) + 1)
    Receipt.Header(UBound(Receipt.Header)) = New String(" ", 37)

    ReDim Preserve Receipt.Header(UBound(Receipt.Header) + 1)
    DateTime = Me.DateTime
    ' DateTime is turned into text in the current culture. A space count of 37 minus both lengths
    ' pushes the three-character cashier code to the right edge of the line. A date text longer
    ' than 34 characters would make the count negative and raise an error, which sends control to
    ' PROC_ERR.
    Receipt.Header(UBound(Receipt.Header)) = DateTime & New String(" ", 37 - VB.Len(DateTime) - VB.Len(Me.Cashier)) & Me.Cashier

    ReDim Preserve Receipt.Header(UBound(Receipt.Header) + 1)
    ' The till label and the number from sID fill the 13-character left column. The cashier label
    ' and CashierName fill the 24-character right column, and Left cuts anything longer.
    sTempCol_0_13.Value = VB.Left(("Kasse: " & VB6.Format(sID, "#")), 13)
    sTempCol_13_37.Value = VB.Left(("Kasserer: " & Me.CashierName), 24)
    Receipt.Header(UBound(Receipt.Header)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    CreateReceiptHeader = ResultType.scoSuccess

    Exit Function

PROC_ERR:
    SpectraState = StateType.scoError
    SpectraResult = ResultType.scoFailure
    CreateReceiptHeader = ResultType.scoFailure

  End Function

  ''' <summary>
  ''' Builds Receipt.Detail: a column heading between dash lines, one line per non-empty payment
  ''' description, then subtotal, VAT and total lines. A cash-back block follows only when Cabamnt
  ''' is not zero. Any runtime error sets the error state and returns scoFailure.
  ''' </summary>
  Private Function CreateReceiptDetail() As ResultType

    Dim iLine As Short
    Dim sValue As String

    On Error GoTo PROC_ERR

    ' Index 0 is left empty, so the first dash line lands at index 1. Purchase replaces that line
    ' with a blank line when it fills the detail list.
    ReDim Receipt.Detail(0)

    ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
    Receipt.Detail(UBound(Receipt.Detail)) = New String("-", 37)

    ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
    sTempCol_0_27.Value = VB.Left("Beskrivelse", 27)
    sValue = "Beløp"
    ' Right-aligns text in the 10-character amount column, using 10 minus the text length as the
    ' space count; "Beløp" gets five spaces. Every amount below uses the same pattern. A formatted
    ' value over 10 characters makes the count negative, raises an error and returns scoFailure.
    sTempCol_27_37.Value = New String(" ", VB.Len(sTempCol_27_37.Value) - VB.Len(sValue)) & sValue
    Receipt.Detail(UBound(Receipt.Detail)) = sTempCol_0_27.Value & sTempCol_27_37.Value

    ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
    Receipt.Detail(UBound(Receipt.Detail)) = New String("-", 37)

    ' Only non-empty descriptions produce lines, so gaps among indexes 1 to 9 are skipped. A zero
    ' amount leaves the column blank instead of printing 0.00.
    For iLine = 1 To 9
      If Me.PaymentDescription(iLine) <> "" Then
        ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
        sTempCol_0_27.Value = Me.PaymentDescription(iLine)
        If Me.PaymentAmount(iLine) <> 0 Then
          sValue = VB6.Format(Me.PaymentAmount(iLine), "#####0.00")
          sTempCol_27_37.Value = New String(" ", VB.Len(sTempCol_27_37.Value) - VB.Len(sValue)) & sValue
        Else
          ' Assigning "" to the fixed-length buffer fills it with ten spaces, so the line still
          ' ends at column 37.
          sTempCol_27_37.Value = ""
        End If
        sValue = sTempCol_0_27.Value & sTempCol_27_37.Value
        Receipt.Detail(UBound(Receipt.Detail)) = sValue
      End If
    Next iLine

    'Subtotal
    ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
    Receipt.Detail(UBound(Receipt.Detail)) = New String("-", 37)

    ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
    ' Totals lines use three columns: a 17-character label, "NOK" after six spaces in the
    ' 10-character middle column, and the right-aligned amount. With CrdAmnt 123.45 the amount
    ' text is "123.45", which gets four spaces in front.
    sTempCol_0_17.Value = VB.Left("Subtotal", 17)
    sTempCol_17_27.Value = VB.Left(New String(" ", 6) & "NOK", 10)
    sValue = VB6.Format(Me.CrdAmnt, "#####0.00")
    sTempCol_27_37.Value = New String(" ", VB.Len(sTempCol_27_37.Value) - VB.Len(sValue)) & sValue
    sValue = sTempCol_0_17.Value & sTempCol_17_27.Value & sTempCol_27_37.Value
    Receipt.Detail(UBound(Receipt.Detail)) = sValue

    'Mva
    ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
    sTempCol_0_17.Value = VB.Left("Derav mva", 17)
    sTempCol_17_27.Value = VB.Left(New String(" ", 6) & "NOK", 10)
    sValue = VB6.Format(Me.Vat, "#####0.00")
    sTempCol_27_37.Value = New String(" ", VB.Len(sTempCol_27_37.Value) - VB.Len(sValue)) & sValue
    sValue = sTempCol_0_17.Value & sTempCol_17_27.Value & sTempCol_27_37.Value
    Receipt.Detail(UBound(Receipt.Detail)) = sValue

    'Total
    ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
    Receipt.Detail(UBound(Receipt.Detail)) = New String("-", 37)

    ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
    sTempCol_0_17.Value = VB.Left("Total", 17)
    sTempCol_17_27.Value = VB.Left(New String(" ", 6) & "NOK", 10)
    sValue = VB6.Format(Me.Totamnt, "#####0.00")
    sTempCol_27_37.Value = New String(" ", VB.Len(sTempCol_27_37.Value) - VB.Len(sValue)) & sValue
    sValue = sTempCol_0_17.Value & sTempCol_17_27.Value & sTempCol_27_37.Value
    Receipt.Detail(UBound(Receipt.Detail)) = sValue

    ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
    Receipt.Detail(UBound(Receipt.Detail)) = New String("-", 37)

    ' The cash-back line and its closing dash line appear only when Cabamnt is not zero.
    If Me.Cabamnt <> 0 Then

      ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
      sTempCol_0_17.Value = VB.Left("Kontant tilbake", 17)
      sTempCol_17_27.Value = VB.Left(New String(" ", 6) & "NOK", 10)
      sValue = VB6.Format(Me.Cabamnt, "#####0.00")
      sTempCol_27_37.Value = New String(" ", VB.Len(sTempCol_27_37.Value) - VB.Len(sValue)) & sValue
      sValue = sTempCol_0_17.Value & sTempCol_17_27.Value & sTempCol_27_37.Value
      Receipt.Detail(UBound(Receipt.Detail)) = sValue

      ReDim Preserve Receipt.Detail(UBound(Receipt.Detail) + 1)
      Receipt.Detail(UBound(Receipt.Detail)) = New String("-", 37)

    End If

    CreateReceiptDetail = ResultType.scoSuccess

    Exit Function

PROC_ERR:
    SpectraState = StateType.scoError
    SpectraResult = ResultType.scoFailure
    CreateReceiptDetail = ResultType.scoFailure

  End Function
  ''' <summary>
  ''' Builds the customer's answer lines in Receipt.Answer from the reply fields. It adds the answer
  ''' text, the card-type line with the amount, the masked card number, expiry, control number,
  ''' reference, site, and status with the current time. Optional cash-back and PText blocks follow.
  ''' Any runtime error returns scoFailure.
  ''' </summary>
  Private Function CreateReceiptAnswer() As ResultType
    Dim sValue As String

    On Error GoTo PROC_ERR

    ReDim Receipt.Answer(1)
    ' For scoOrdinary, the first line is sAnswerString(0). For scoReversal, a reversal banner goes
    ' first and that text follows it. For scoRepeat and scoReversalAndRepeat no case matches, and
    ' index 1 stays Nothing.
    Select Case True
      Case Me.Repeat = RepeatType.scoOrdinary
        Receipt.Answer(UBound(Receipt.Answer)) = sAnswerString(0)
      Case Me.Repeat = RepeatType.scoReversal
        Receipt.Answer(UBound(Receipt.Answer)) = " *** Annullering ***"
        ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
        Receipt.Answer(UBound(Receipt.Answer)) = sAnswerString(0)
    End Select

    'Clear Type
    ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
    sTempCol_0_17.Value = VB.Left(Me.ClrTxt, 17)
    sTempCol_17_27.Value = VB.Left(New String(" ", 6) & "NOK", 10)
    sValue = VB6.Format(Me.CrdAmnt, "#####0.00")
    sTempCol_27_37.Value = New String(" ", VB.Len(sTempCol_27_37.Value) - VB.Len(sValue)) & sValue
    sValue = sTempCol_0_17.Value & sTempCol_17_27.Value & sTempCol_27_37.Value
    Receipt.Answer(UBound(Receipt.Answer)) = sValue

    ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
    sTempCol_0_13.Value = VB.Left("Kortnr:", 13)
    ' Masks all but the last six characters of the trimmed card number, so a 16-digit number
    ' prints as ten asterisks followed by its last six digits. A number shorter than six
    ' characters makes the count negative, and the function returns scoFailure.
    sValue = New String("*", VB.Len(Me.CardNbr) - 6) & VB.Right(Me.CardNbr, 6)
    sTempCol_13_37.Value = VB.Left(sValue, 24)
    Receipt.Answer(UBound(Receipt.Answer)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
    'Expiration date
    sTempCol_0_13.Value = VB.Left("Utløper:", 13)
    ' Swaps the two halves of the four-character expiry field, so "2512" prints as "1225".
    sTempCol_13_37.Value = VB.Left(VB.Right(Me.ExpDat, 2) & VB.Left(Me.ExpDat, 2), 24)
    Receipt.Answer(UBound(Receipt.Answer)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
    'Authorization number
    sTempCol_0_13.Value = VB.Left("Aut.nr:", 13)
    sTempCol_13_37.Value = VB.Left(Me.CntrlNbr, 24)
    Receipt.Answer(UBound(Receipt.Answer)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
    'Reference number
    sTempCol_0_13.Value = VB.Left("Ref:", 13)
    ' Research is the ten-digit reference built in the initializer from the terminal id and a
    ' timestamp.
    sTempCol_13_37.Value = VB.Left(Me.Research, 24)
    Receipt.Answer(UBound(Receipt.Answer)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
    'Local Site number
    sTempCol_0_13.Value = VB.Left("Brukersted:", 13)
    sTempCol_13_37.Value = VB.Left(Me.LocSite, 24)
    Receipt.Answer(UBound(Receipt.Answer)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
    'Status
    sTempCol_0_3.Value = VB.Left(Me.Status, 3)
    ' A leading space plus the nine-character label fills the 10-character column exactly. Now is
    ' cut to the first 24 characters of its text form.
    sTempCol_3_13.Value = " " & VB.Left("GODKJENT", 9)
    sTempCol_13_37.Value = VB.Left(Now, 24)
    Receipt.Answer(UBound(Receipt.Answer)) = sTempCol_0_3.Value & sTempCol_3_13.Value & sTempCol_13_37.Value

    If Me.Cabamnt <> 0 Then
      ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
      Receipt.Answer(UBound(Receipt.Answer)) = New String("-", 37)

      ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
      sTempCol_0_17.Value = VB.Left("Tilbake kontant", 17)
      sTempCol_17_27.Value = VB.Left(New String(" ", 6) & "NOK", 10)
      sValue = VB6.Format(Me.Cabamnt, "#####0.00")
      sTempCol_27_37.Value = New String(" ", VB.Len(sTempCol_27_37.Value) - VB.Len(sValue)) & sValue
      sValue = sTempCol_0_17.Value & sTempCol_17_27.Value & sTempCol_27_37.Value
      Receipt.Answer(UBound(Receipt.Answer)) = sValue

      ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
      Receipt.Answer(UBound(Receipt.Answer)) = New String("-", 37)
    End If

    ' The PText getter trims its value, so a field of only spaces adds no block. Longer text is
    ' cut to one 37-character line between dash lines.
    If Me.PText <> "" Then

      ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
      Receipt.Answer(UBound(Receipt.Answer)) = New String("-", 37)

      ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
      sTempCol_0_37.Value = VB.Left(Me.PText, 37)
      Receipt.Answer(UBound(Receipt.Answer)) = sTempCol_0_37.Value

      ReDim Preserve Receipt.Answer(UBound(Receipt.Answer) + 1)
      Receipt.Answer(UBound(Receipt.Answer)) = New String("-", 37)

    End If

    CreateReceiptAnswer = ResultType.scoSuccess

    Exit Function

PROC_ERR:
    SpectraState = StateType.scoError
    SpectraResult = ResultType.scoFailure
    CreateReceiptAnswer = ResultType.scoFailure

  End Function

  ''' <summary>
  ''' Builds the shop copy in ShopReceipt.Answer with the same lines and rules as
  ''' CreateReceiptAnswer, except that the card number is printed unmasked. ShopReceipt's Header and
  ''' Detail are not filled here.
  ''' </summary>
  Private Function CreateShopReceipt() As ResultType

    Dim sValue As String

    On Error GoTo PROC_ERR

    ReDim ShopReceipt.Answer(1)
    Select Case True
      Case Me.Repeat = RepeatType.scoOrdinary
        ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sAnswerString(0)
      Case Me.Repeat = RepeatType.scoReversal
        ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = " *** Annullering ***"
        ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
        ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sAnswerString(0)
    End Select

    'Clear Type
    ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
    sTempCol_0_17.Value = VB.Left(Me.ClrTxt, 17)
    sTempCol_17_27.Value = VB.Left(New String(" ", 6) & "NOK", 10)
    sValue = VB6.Format(Me.CrdAmnt, "#####0.00")
    sTempCol_27_37.Value = New String(" ", VB.Len(sTempCol_27_37.Value) - VB.Len(sValue)) & sValue
    sValue = sTempCol_0_17.Value & sTempCol_17_27.Value & sTempCol_27_37.Value
    ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sValue

    ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
    sTempCol_0_13.Value = VB.Left("Kortnr:", 13)
    ' Unlike the customer receipt, this line prints the whole trimmed card number. The
    ' 24-character column holds all 20 characters of the field.
    sValue = Me.CardNbr
    sTempCol_13_37.Value = VB.Left(sValue, 24)
    ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
    'Expiration date
    sTempCol_0_13.Value = VB.Left("Utløper:", 13)
    sTempCol_13_37.Value = VB.Left(VB.Right(Me.ExpDat, 2) & VB.Left(Me.ExpDat, 2), 24)
    ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
    'Authorization number
    sTempCol_0_13.Value = VB.Left("Aut.nr:", 13)
    sTempCol_13_37.Value = VB.Left(Me.CntrlNbr, 24)
    ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
    'Reference number
    sTempCol_0_13.Value = VB.Left("Ref:", 13)
    sTempCol_13_37.Value = VB.Left(Me.Research, 24)
    ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
    'Local Site number
    sTempCol_0_13.Value = VB.Left("Brukersted:", 13)
    sTempCol_13_37.Value = VB.Left(Me.LocSite, 24)
    ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sTempCol_0_13.Value & sTempCol_13_37.Value

    ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
    'Status
    sTempCol_0_3.Value = VB.Left(Me.Status, 3)
    sTempCol_3_13.Value = " " & VB.Left("GODKJENT", 9)
    sTempCol_13_37.Value = VB.Left(Now, 24)
    ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sTempCol_0_3.Value & sTempCol_3_13.Value & sTempCol_13_37.Value

    If Me.Cabamnt <> 0 Then
      ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
      ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = New String("-", 37)

      ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
      sTempCol_0_17.Value = VB.Left("Tilbake kontant", 17)
      sTempCol_17_27.Value = VB.Left(New String(" ", 6) & "NOK", 10)
      sValue = VB6.Format(Me.Cabamnt, "#####0.00")
      sTempCol_27_37.Value = New String(" ", VB.Len(sTempCol_27_37.Value) - VB.Len(sValue)) & sValue
      sValue = sTempCol_0_17.Value & sTempCol_17_27.Value & sTempCol_27_37.Value
      ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sValue

      ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
      ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = New String("-", 37)

    End If

    If Me.PText <> "" Then

      ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
      ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = New String("-", 37)

      ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
      sTempCol_0_37.Value = VB.Left(Me.PText, 37)
      ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = sTempCol_0_37.Value

      ReDim Preserve ShopReceipt.Answer(UBound(ShopReceipt.Answer) + 1)
      ShopReceipt.Answer(UBound(ShopReceipt.Answer)) = New String("-", 37)

    End If

    CreateShopReceipt = ResultType.scoSuccess

    Exit Function

PROC_ERR:
    SpectraState = StateType.scoError
    SpectraResult = ResultType.scoFailure
    CreateShopReceipt = ResultType.scoFailure

  End Function

  Private Function ReceiveTransaction_A28(ByRef Buffer As TScoDataString) As ConfirmAnswerType
  End Function

  Private Function ReceiveTransaction_A44(ByRef Buffer As TScoDataString) As AnswerType
  End Function

  Private Function SendTransaction_a44(Optional ByRef lSeqNbr As Integer = 0) As Integer
  End Function

  Private Function SendTransaction_a28(Optional ByRef Update As ConfirmType = ConfirmType.scoConfirm, Optional ByRef lSeqNbr As Integer = 0) As Integer
  End Function

  ''' <summary>
  ''' Polls the session on each timer tick. DoEvents keeps the dialog responsive, then ReceiveTrans
  ''' fills a fresh 512-space buffer, and its result code decides what is shown. Progress and error
  ''' codes only add a line from sMsgString, and error codes also set the status label; codes
  ''' outside MsgType change nothing.
  ''' </summary>
  Private Sub tmrMsg_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrMsg.Tick
    Dim lResult As Integer
    Dim lSize As Short
    Dim iLine As Short
    Dim scoReceiveName As String
    Dim AnswerResult As AnswerType
    Dim ConfirmAnswerResult As ConfirmAnswerType

    System.Windows.Forms.Application.DoEvents()
    'receive
    lSize = scoBufferSize
    ' The buffer is reset to 512 spaces before each call, so the DLL has the full size to write
    ' into and no text from an earlier reply remains.
    ReceiveBuffer.Data = New String(" ", scoBufferSize)
    lResult = ReceiveTrans(Session.lHandle, ReceiveBuffer.Data, lSize)
    Select Case lResult
      ' scoNone clears the list each time, so repeated empty polls show a single connecting line
      ' instead of a growing list.
      Case MsgType.scoNone
        lstAnswer.Items.Clear()
        lstAnswer.Items.Add(sMsgString(MsgType.scoNone))
      Case MsgType.scoParseOK
        lstAnswer.Items.Add(sMsgString(MsgType.scoParseOK))
      Case MsgType.scoParseError
        lstAnswer.Items.Add(sMsgString(MsgType.scoParseError))
        lblStatus.Text = "Feil"
      Case MsgType.scoResultParseError
        lstAnswer.Items.Add(sMsgString(MsgType.scoResultParseError))
        lblStatus.Text = "Feil"
      Case MsgType.scoServerTimeout
        lstAnswer.Items.Add(sMsgString(MsgType.scoServerTimeout))
        lblStatus.Text = "Feil"
      Case MsgType.scoDisconnected
        lstAnswer.Items.Add(sMsgString(MsgType.scoDisconnected))
        lblStatus.Text = "Feil"
      Case MsgType.scoUnknownSession
        lstAnswer.Items.Add(sMsgString(MsgType.scoUnknownSession))
        lblStatus.Text = "Feil"
      Case MsgType.scoResultOK
        lstAnswer.Items.Clear()

        lblStatus.Text = sMsgString(MsgType.scoResultOK)
        ' The first three characters name the reply. Only A44 and A28 are handled, and any other
        ' reply leaves the list as just cleared.
        scoReceiveName = Microsoft.VisualBasic.Left(ReceiveBuffer.Data, 3)
        Select Case scoReceiveName
          Case "A44"
            ' A result other than scoOK or scoPurchaseDenied matches no case below and leaves the
            ' dialog as it is.
            AnswerResult = ReceiveTransaction_A44(ReceiveBuffer)
            Select Case True
              Case AnswerResult = AnswerType.scoOK
                'New response receipt
                If CreateReceiptAnswer() = ResultType.scoFailure Then
                  lblStatus.Text = "Feil"
                  Exit Sub
                End If
                lstAnswer.Items.Clear()
                For iLine = 1 To UBound(Receipt.Answer)
                  lstAnswer.Items.Add(Receipt.Answer(iLine))
                  Me.AnswerText(iLine) = Receipt.Answer(iLine)
                Next iLine
                Me.AnswerLength = UBound(Receipt.Answer)

                If CreateShopReceipt() = ResultType.scoFailure Then
                  lblStatus.Text = "Feil"
                  Exit Sub
                End If
                For iLine = 1 To UBound(ShopReceipt.Answer)
                  Me.ShopReceiptText(iLine) = ShopReceipt.Answer(iLine)
                Next iLine
                Me.ShopReceiptLength = UBound(ShopReceipt.Answer)
                ' A reversal is offered through Cancel only for an online approval that is not
                ' itself a reversal. Otherwise Cancel is hidden and OK is the only way out.
                If SpectraStatus.ApprovalSource = ApprovalSourceType.scoOnlineApproval And Repeat <> RepeatType.scoReversal Then
                  cmdCancel.Text = "&Annuller"
                Else
                  cmdCancel.Visible = False
                End If
                cmdOK.Focus()
              ' A denial hides OK and turns Cancel into a close button. When the denied request
              ' was a reversal, the state becomes scoDenied, so the next Cancel click closes the
              ' form.
              Case AnswerResult = AnswerType.scoPurchaseDenied
                cmdOK.Visible = False
                cmdCancel.Text = "&Lukk"
                If Repeat = RepeatType.scoReversal Then
                  lblStatus.Text = "Annullert"
                  SpectraState = StateType.scoDenied
                  lstAnswer.Items.Clear()
                  lstAnswer.Items.Add("Transaksjonen er annullert")
                End If
            End Select
          Case "A28"
            ConfirmAnswerResult = ReceiveTransaction_A28(ReceiveBuffer)
            Select Case True
              Case ConfirmAnswerResult = ConfirmAnswerType.scoConfirmOK
                ' Branches on ConFlg. scoConfirm builds and copies the same receipts as an
                ' approved A44, while scoDelete marks the transaction denied and offers only
                ' Close.
                If ConFlg = ConfirmType.scoConfirm Then
                  If CreateReceiptAnswer() = ResultType.scoFailure Then
                    lblStatus.Text = "Feil"
                    Exit Sub
                  End If
                  lstAnswer.Items.Clear()
                  For iLine = 1 To UBound(Receipt.Answer)
                    lstAnswer.Items.Add(Receipt.Answer(iLine))
                    Me.AnswerText(iLine) = Receipt.Answer(iLine)
                  Next iLine
                  Me.AnswerLength = UBound(Receipt.Answer)

                  If CreateShopReceipt() = ResultType.scoFailure Then
                    lblStatus.Text = "Feil"
                    Exit Sub
                  End If
                  For iLine = 1 To UBound(ShopReceipt.Answer)
                    Me.ShopReceiptText(iLine) = ShopReceipt.Answer(iLine)
                  Next iLine
                  Me.ShopReceiptLength = UBound(ShopReceipt.Answer)
                  If SpectraStatus.ApprovalSource = ApprovalSourceType.scoOnlineApproval And Repeat <> RepeatType.scoReversal Then
                    cmdCancel.Text = "Annuller"
                  Else
                    cmdCancel.Visible = False
                  End If
                  cmdOK.Focus()
                ElseIf ConFlg = ConfirmType.scoDelete Then
                  SpectraState = StateType.scoDenied
                  lblStatus.Text = "Avbrutt av kasserer"
                  lstAnswer.Items.Clear()
                  lstAnswer.Items.Add("Kontrollring ble avbrutt")
                  cmdOK.Visible = False
                  cmdCancel.Text = "&Lukk"
                End If
            End Select
        End Select

    End Select

  End Sub

  ''' <summary>
  ''' Every edit is copied into CntrlNbr, which right-aligns it in six characters with spaces. For
  ''' example, "123" is stored as three spaces followed by "123", and text beyond six characters is
  ''' cut.
  ''' </summary>
  Private Sub txtControlNumber_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtControlNumber.TextChanged
    CntrlNbr = txtControlNumber.Text
  End Sub

  ''' <summary>
  ''' Selects the whole control number on entry, so typing replaces it.
  ''' </summary>
  Private Sub txtControlNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtControlNumber.Enter
    txtControlNumber.SelectionStart = 0
    txtControlNumber.SelectionLength = VB.Len(txtControlNumber.Text)
  End Sub

  ''' <summary>
  ''' What Cancel does depends on State. It closes the form when idle, denied or in error, and
  ''' deletes a held transaction with an a28 request. For an authorized transaction it asks the
  ''' user, then reverses it by sending a44 with Repeat set to scoReversal. It aborts a busy
  ''' session, and in scoClosed it does nothing.
  ''' </summary>
  Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

    ' The control-number input is hidden at the start of every click. Only the hold branch of
    ' cmdOK shows it again.
    txtControlNumber.Visible = False
    lblControlNumber.Visible = False

    Select Case State
      Case StateType.scoIdle 'close dialog
        frmStatus.Close()
      Case StateType.scoHold 'select 'no'
        Session.lHandle = SendTransaction_a28(ConfirmType.scoDelete)
      Case StateType.scoAuthorized 'reverse
        If UserMessage.ShowWarningQuestion("Vil du annullere transaksjonen?") = System.Windows.Forms.DialogResult.Yes Then
          Repeat = RepeatType.scoReversal
          lblStatus.Text = "Annullerer transaksjonen"
          cmdCancel.Text = "&Avbryt"
          ' Cancel is hidden while the reversal runs, and DoEvents lets the new label text paint
          ' before the send call.
          cmdCancel.Visible = False
          System.Windows.Forms.Application.DoEvents()
          Session.lHandle = SendTransaction_a44()
        End If
      Case StateType.scoBusy 'abort transaction
        ' After AbortSession the state goes back to idle. A second click on Cancel, now labelled
        ' as a close button, reaches the idle branch and closes the form.
        AbortSession(Session.lHandle)
        lstAnswer.Items.Clear()
        lstAnswer.Items.Add("Transaksjon avbrutt")
        SpectraState = StateType.scoIdle
        lblStatus.Text = "Avbrutt av kasserer"
        cmdCancel.Text = "&Lukk"
      Case StateType.scoDenied 'just close
        frmStatus.Close()
      Case StateType.scoError
        frmStatus.Close()
    End Select

  End Sub

  ''' <summary>
  ''' OK sends a new ordinary a44 purchase when idle, and confirms a held transaction with a28 once
  ''' a control number has been typed. In the authorized, denied and error states it closes the
  ''' form, and while busy it does nothing.
  ''' </summary>
  Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

    txtControlNumber.Visible = False
    lblControlNumber.Visible = False

    Select Case State
      Case StateType.scoIdle
        Repeat = RepeatType.scoOrdinary
        Session.lHandle = SendTransaction_a44()
      Case StateType.scoHold
        ' An empty control number blocks the confirmation: a warning is shown and the input is
        ' revealed for typing. The TextChanged handler keeps CntrlNbr in step with the input.
        If txtControlNumber.Text = "" Then
          UserMessage.ShowWarning(txtControlNumber.FindForm(), "Du må angi autorisasjonsnummer.")
          txtControlNumber.Visible = True
          lblControlNumber.Visible = True
        Else
          Session.lHandle = SendTransaction_a28(ConfirmType.scoConfirm)
        End If
      Case StateType.scoAuthorized
        frmStatus.Close()
      Case StateType.scoDenied
        frmStatus.Close()
      Case StateType.scoError
        frmStatus.Close()
      Case StateType.scoBusy
        'No action
    End Select

  End Sub

  ''' <summary>
  ''' Loads the client DLL, reads connection and terminal settings from the OPUS/CAT registry
  ''' settings, and fills default transaction fields and the message tables, ending in scoIdle with
  ''' scoSuccess. Errors before the settings are read show a message and then fall through to
  ''' PROC_FAIL. Errors while reading settings go straight to PROC_FAIL, leaving the object
  ''' scoClosed with scoFailure.
  ''' </summary>
  Private Sub Class_Initialize_Renamed()
    Dim sValue As String
    Dim sTimeStamp As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(7)
    Dim DLLName As String
    On Error GoTo PROC_ERR
    DLLName = "ScoCli32.dll"
    sScoCliPath = GetSetting("OPUS", "CAT", "Client_Path", "")

    ' Client_Path holds the full path of the DLL. When it is set and Dir finds the file, the
    ' length of the DLL name is cut off the end to get the folder, so "dir\ScoCli32.dll" becomes
    ' "dir\". Making that folder current lets LoadLibrary load the DLL by its bare name.
    If sScoCliPath <> "" And Dir(sScoCliPath) <> "" Then
      sScoCliPath = VB.Left(sScoCliPath, VB.Len(sScoCliPath) - VB.Len(DLLName))
      If Not WINApi.SetCurrentDirectory(sScoCliPath) = 0 Then
        hScoCliInst = LoadLibrary(DLLName)
      End If
    End If

    ' First call into ScoCli32.dll. If the DLL cannot be found it raises error 53, which PROC_ERR
    ' reports by name.
    GetVersion(lMajorVersion, lMinorVersion)

    'read settings from registry
    On Error GoTo PROC_FAIL

    sValue = GetSetting("OPUS", "CAT", "Server_IP", "127.0.0.1")
    Me.ServerAddress = sValue
    sValue = GetSetting("OPUS", "CAT", "Server_Port", "101")
    Me.ServerPort = CInt(sValue)
    sValue = GetSetting("OPUS", "CAT", "Terminal_ID", "1")
    ' One Terminal_ID setting feeds both sID and DID. Each setter keeps at most four characters
    ' and zero-pads them, so "1" becomes "0001".
    Me.sID = sValue
    Me.DID = sValue

    Me.SeqNbr = GetNextSequenceNumber()
    ' Seconds within a cycle of about 90 days: Month Mod 3 counts 30-day blocks, then day, hour,
    ' minute and second are added. For month 5, day 10 at 14:05:30 this gives 2·2592000 + 10·86400
    ' + 50400 + 300 + 30 = 6098730. The largest possible value, 7948799, still fits in seven
    ' digits.
    sValue = ((VB.Month(VB.Now) Mod 3) * 30 * 24 * 3600 + VB.Day(VB.Now) * 24 * 3600 + VB.Hour(VB.Now) * 3600 + VB.Minute(VB.Now) * 60 + VB.Second(VB.Now))
    ' sTimeStamp.Value is passed by reference, so VB copies the zero-padded result back through
    ' the property after the call.
    PadNumString(sTimeStamp.Value, sValue)

    ' The reference is the last three digits of DID followed by the seven-digit timestamp. For
    ' example, DID "0001" and 6098730 give "0016098730", which exactly fills the ten-character
    ' field.
    PadNumString(sResearch.Value, VB.Right(Me.DID, 3) & sTimeStamp.Value)

    ' Setting these amounts to zero gives their fields eight zero digits, which their getters can
    ' convert.
    Me.CrdAmnt = 0
    Me.Cabamnt = 0
    Me.Totamnt = 0
    Me.Bonamnt = 0

    Me.RetInfo = ""

    ' The default request uses offline handling, a purchase, an unknown card type and signature
    ' verification, with no MAC, no track data and no extra functions. AnswFlg starts at
    ' scoPurchaseDenied, so no approval is assumed before a reply.
    Me.Bonline = HandlingType.scoOffline
    Me.Checkin = TransType.scoPurchase
    Me.Debtype = CardType.scoUnknown
    Me.Extra = ExtraType.scoNoExtra
    Me.DateTime = VB.Now
    Me.Mtype = MACType.scoNoMAC
    Me.Ksn = ""
    Me.Mac = ""
    Me.Vertyp = VerificationType.scoSignature
    Me.Pin = ""
    Me.PINlgt = 0
    Me.Afpk = CStr(0)

    Me.Trk2flg = TrackType.scoTrackNotPresent
    Me.Trk3flg = TrackType.scoTrackNotPresent

    Me.Repeat = RepeatType.scoOrdinary
    Me.Message = ""
    Me.ConFlg = ConfirmType.scoConfirm
    Me.DistCode = CStr(0)
    Me.AnswFlg = AnswerType.scoPurchaseDenied
    Me.ConAnswFlg = ConfirmAnswerType.scoConfirmOK

    ' Each text is stored under the MsgType value that tmrMsg_Tick uses as its index.
    sMsgString(MsgType.scoNone) = "Kobler opp..."
    sMsgString(MsgType.scoParseOK) = "Venter på svar..."
    sMsgString(MsgType.scoParseError) = "Transaksjon ukjent for Spectra server"
    sMsgString(MsgType.scoResultParseError) = "Svar ukjent for klient"
    sMsgString(MsgType.scoServerTimeout) = "Serveren svarte ikke tidsnok"
    sMsgString(MsgType.scoDisconnected) = "Koblet fra serveren"
    sMsgString(MsgType.scoUnknownSession) = "Ukjent sesjon"
    ' Index 1 is scoResultOK. Its text becomes the status label when a reply arrives.
    sMsgString(1) = "Svar:"

    ' Index 0 of sAnswerString is the answer text printed as the first line of both receipts. The
    ' other entries follow the AnswerType values 1 to 9.
    sAnswerString(ConfirmAnswerType.scoConfirmOK) = "Belastet"
    sAnswerString(1) = "Feil, se tekst"
    sAnswerString(2) = "Ugyldig terminal-ID"
    sAnswerString(3) = "Ugyldig beløp"
    sAnswerString(4) = "Debiteringstype må oppgis"
    sAnswerString(5) = "Kortbetaling avvist"
    sAnswerString(6) = "Transaksjonen må autoriseres"
    sAnswerString(7) = "Transaksjonen må autoriseres"
    sAnswerString(8) = "Kontakt kortutsteder"
    sAnswerString(9) = "Fant ikke transaksjonen"

    sConfirmAnswerString(ConfirmAnswerType.scoConfirmOK) = "Belastet"
    sConfirmAnswerString(ConfirmAnswerType.scoConfirmInvalidLocalSiteNumber) = "Ugyldig terminal-ID"
    sConfirmAnswerString(ConfirmAnswerType.scoConfirmInvalidDestinationID) = "Ugyldig terminal-ID"
    sConfirmAnswerString(ConfirmAnswerType.scoConfirmInvalidAmount) = "Ugyldig beløp"
    sConfirmAnswerString(ConfirmAnswerType.scoConfirmInvalidOtNbr) = "Ugyldig transaksjon"
    sConfirmAnswerString(ConfirmAnswerType.scoConfirmInvalidGuestNbr) = "Ugyldig kundenr"

    SpectraState = StateType.scoIdle
    SpectraResult = ResultType.scoSuccess
    Exit Sub
' Error 53 means file not found, which is raised when the DLL cannot be located; other errors show
' their number and text. Both paths then fall through into PROC_FAIL.
PROC_ERR:
    Select Case Err.Number
      Case 53 ' File Not Found
        UserMessage.ShowError("Error: Spectracom Client DLL (ScoCli32.dll) not found")
      Case Else
        UserMessage.ShowError("Error: " & Err.Number & " - " & Err.Description)
    End Select
PROC_FAIL:
    SpectraState = StateType.scoClosed
    SpectraResult = ResultType.scoFailure
  End Sub

  ''' <summary>
  ''' Runs the initializer on construction, so State reads scoIdle only when the DLL loaded and
  ''' every setting was read without an error.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub
  ''' <summary>
  ''' Frees the DLL only when LoadLibrary returned a handle, then sets the current directory back to
  ''' the application's path, undoing the initializer's change. It runs from Finalize, that is, when
  ''' the garbage collector finalizes the object.
  ''' </summary>
  Private Sub Class_Terminate_Renamed()
    Dim cTemp As String
    On Error GoTo PROC_ERR
    If hScoCliInst > 0 Then
      FreeLibrary(hScoCliInst)
      cTemp = Microsoft.VisualBasic.Compatibility.VB6.GetPath
      WINApi.SetCurrentDirectory(cTemp)
    End If
    Exit Sub
PROC_ERR:
    UserMessage.ShowError("Error: " & Err.Number & " " & Err.Description)
  End Sub
  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub

#End Region


#Region "Public Procedures"


#Region "Properties (Read)"

  Public ReadOnly Property State() As StateType
    Get
      State = SpectraState
    End Get
  End Property

  Public ReadOnly Property result() As ResultType
    Get
      result = SpectraResult
    End Get
  End Property

  ''' <summary>
  ''' Reads the numbers that GetVersion filled in the initializer. Both stay 0 if that call raised
  ''' an error.
  ''' </summary>
  Public ReadOnly Property Version() As String
    Get
      Version = lMajorVersion & "." & lMinorVersion
    End Get
  End Property

#End Region

#Region "Properties Client Part Raw (ReadWrite)"

  Public Property ServerAddress() As String
    Get
      ' Returns the text before the first NUL, dropping the terminator and anything after it in
      ' the 50-character field.
      ServerAddress = Split(Server.sAddress, Chr(0))(0)
    End Get
    Set(ByVal value As String)
      ' At most 49 characters plus a NUL terminator fit the 50-character field marshalled to the
      ' DLL.
      Server.sAddress = VB.Left(value, 49) & Chr(0)
    End Set
  End Property

  Public Property ServerPort() As Integer
    Get
      ServerPort = Server.lPort
    End Get
    Set(ByVal value As Integer)
      Server.lPort = value
    End Set
  End Property

  Public Property ClientShop() As String
    Get
      ClientShop = Split(Client.sShop, Chr(0))(0)
    End Get
    Set(ByVal value As String)
      ' Keeps 21 characters plus a NUL in the 22-character field. The getter splits at that NUL.
      Client.sShop = VB.Left(value, 21) & Chr(0)
    End Set
  End Property

  ''' <summary>
  ''' Default indexed property for shop lines. Text is cut to the 37-character receipt width, and an
  ''' index outside 0 to 9 raises an error.
  ''' </summary>
  Default Public Property ShopDetail(ByVal iIndex As Short) As String
    Get
      ShopDetail = sShopDetail(iIndex)
    End Get
    Set(ByVal value As String)
      sShopDetail(iIndex) = VB.Left(value, 37)
    End Set
  End Property

  Public Property PaymentDescription(ByVal iIndex As Short) As String
    Get
      PaymentDescription = sPaymentDetail(iIndex).Description
    End Get
    Set(ByVal value As String)
      sPaymentDetail(iIndex).Description = VB.Left(value, 27)
    End Set
  End Property

  ''' <summary>
  ''' Amounts here are plain Decimals. CreateReceiptDetail formats them with "#####0.00" and prints
  ''' nothing for zero.
  ''' </summary>
  Public Property PaymentAmount(ByVal iIndex As Short) As Decimal
    Get
      PaymentAmount = sPaymentDetail(iIndex).Amount
    End Get
    Set(ByVal value As Decimal)
      sPaymentDetail(iIndex).Amount = value
    End Set
  End Property

  ''' <summary>
  ''' Receipt lines handed to the caller after an approval, cut to 37 characters. tmrMsg_Tick fills
  ''' them from index 1, and the array allows indexes up to 50.
  ''' </summary>
  Public Property AnswerText(ByVal iIndex As Short) As String
    Get
      AnswerText = sAnswerText(iIndex)
    End Get
    Set(ByVal Value As String)
      sAnswerText(iIndex) = VB.Left(Value, 37)
    End Set
  End Property

  Public Property AnswerLength() As Integer
    Get
      AnswerLength = lAnswerLength
    End Get
    Set(ByVal Value As Integer)
      lAnswerLength = Value
    End Set
  End Property

  Public Property ShopReceiptText(ByVal iIndex As Short) As String
    Get
      ShopReceiptText = sShopReceiptText(iIndex)
    End Get
    Set(ByVal Value As String)
      sShopReceiptText(iIndex) = VB.Left(Value, 37)
    End Set
  End Property

  Public Property ShopReceiptLength() As Integer
    Get
      ShopReceiptLength = lShopReceiptLength
    End Get
    Set(ByVal Value As Integer)
      lShopReceiptLength = Value
    End Set
  End Property

#End Region

#Region "Properties Client Part Structured (ReadWrite)"

  Public Property ClientComputer() As String
    Get
      ClientComputer = Split(Client.sComputer, Chr(0))(0)
    End Get
    Set(ByVal value As String)
      ' Keeps 21 characters plus a NUL in the 22-character field, like ClientShop.
      Client.sComputer = VB.Left(value, 21) & Chr(0)
    End Set
  End Property

  Public Property TrType() As String
    Get
      TrType = Header.strType
    End Get
    Set(ByVal Value As String)
      Header.strType = VB.Left(Value, 3)
    End Set
  End Property

  ''' <summary>
  ''' Stores the first six characters followed by zeros up to the eight-character header width, and
  ''' reads back only those six. For example, "123456" is stored as "12345600", and a shorter
  ''' "12345" reads back as "123450".
  ''' </summary>
  Public Property LocSite() As String
    Get
      LocSite = VB.Left(Header.sLocSite, 6)
    End Get
    Set(ByVal Value As String)
      Header.sLocSite = VB.Left(VB.Left(Value, 6) & New String("0", 8), 8)
    End Set
  End Property

  Public Property sID() As String
    Get
      sID = Header.sSID
    End Get
    Set(ByVal Value As String)
      ' The header field is first reset to four zeros because PadNumString takes its width from
      ' Dest's current length.
      Header.sSID = New String("0", 4)
      PadNumString(Header.sSID, VB.Left(Value, 4))
    End Set
  End Property

  Public Property DID() As String
    Get
      DID = Header.sDID
    End Get
    Set(ByVal Value As String)
      Header.sDID = New String("0", 4)
      PadNumString(Header.sDID, VB.Left(Value, 4))
    End Set
  End Property

  Public Property SeqNbr() As Integer
    Get
      ' Stored as four zero-padded digits, so 12 becomes "0012" and reads back as 12. Left(Value,
      ' 4) keeps only the first four digits of a longer number.
      SeqNbr = CInt(Header.sSeqNbr)
    End Get
    Set(ByVal Value As Integer)
      Header.sSeqNbr = New String("0", 4)
      PadNumString(Header.sSeqNbr, VB.Left(Value, 4))
    End Set
  End Property

  Public Property RetInfo() As String
    Get
      RetInfo = Header.sRetInfo
    End Get
    Set(ByVal Value As String)
      ' Reset to seven spaces for the same reason, then right-aligned with spaces.
      Header.sRetInfo = New String(" ", 7)
      PadAlphaString(Header.sRetInfo, VB.Left(Value, 7))
    End Set
  End Property

  Public Property Cashier() As String
    Get
      Cashier = sCashier.Value
    End Get
    Set(ByVal Value As String)
      ' Cut to three characters, and the fixed-length buffer pads shorter codes with trailing
      ' spaces. The header's date line therefore always reserves three columns for it.
      sCashier.Value = VB.Left(Value, 3)
    End Set
  End Property

  Public Property CashierName() As String
    Get
      CashierName = sCashierName.Value
    End Get
    Set(ByVal Value As String)
      sCashierName.Value = VB.Left(Value, 12)
    End Set
  End Property

  Public Property GuestNr() As String
    Get
      GuestNr = sGuestNr.Value
    End Get
    Set(ByVal Value As String)
      ' Right-aligned with spaces in eight characters, so "42" is stored as six spaces followed by
      ' "42".
      PadAlphaString(sGuestNr.Value, VB.Left(Value, 8))
    End Set
  End Property

  ''' <summary>
  ''' Amounts are kept as eight digits with an implied decimal point. The setter formats with
  ''' "000000.00" and drops the separator, so 123.45 is stored as "00012345", and the getter
  ''' rebuilds "000123,45" with a comma before calling CDec. Values of a million or more have over
  ''' six integer digits, and Left keeps only the first six of them.
  ''' </summary>
  Public Property CrdAmnt() As Decimal
    Get
      CrdAmnt = CDec(VB.Left(sCrdAmnt.Value, 6) & "," & VB.Right(sCrdAmnt.Value, 2))
    End Get
    Set(ByVal value As Decimal)
      Dim sTemp As String

      sTemp = VB6.Format(value, "000000.00")
      sCrdAmnt.Value = VB.Left(sTemp, 6) & VB.Right(sTemp, 2)
    End Set
  End Property

  ''' <summary>
  ''' Same eight-digit, implied-decimal storage as CrdAmnt.
  ''' </summary>
  Public Property Cabamnt() As Decimal
    Get
      Cabamnt = CDec(VB.Left(sCabAmnt.Value, 6) & "," & VB.Right(sCabAmnt.Value, 2))
    End Get
    Set(ByVal value As Decimal)
      Dim sTemp As String

      sTemp = VB6.Format(value, "000000.00")
      sCabAmnt.Value = VB.Left(sTemp, 6) & VB.Right(sTemp, 2)
    End Set
  End Property

  Public Property Bonamnt() As Decimal
    Get
      Bonamnt = CDec(VB.Left(sBonAmnt.Value, 6) & "," & VB.Right(sBonAmnt.Value, 2))
    End Get
    Set(ByVal value As Decimal)
      Dim sTemp As String

      sTemp = VB6.Format(value, "000000.00")
      sBonAmnt.Value = VB.Left(sTemp, 6) & VB.Right(sTemp, 2)
    End Set
  End Property

  Public Property Totamnt() As Decimal
    Get
      Totamnt = CDec(VB.Left(sTotAmnt.Value, 6) & "," & VB.Right(sTotAmnt.Value, 2))
    End Get
    Set(ByVal Value As Decimal)
      Dim sTemp As String

      sTemp = VB6.Format(Value, "000000.00")
      sTotAmnt.Value = VB.Left(sTemp, 6) & VB.Right(sTemp, 2)
    End Set
  End Property

  ''' <summary>
  ''' Same storage as CrdAmnt. The initializer does not set it, so it should be set before the
  ''' receipt detail is built.
  ''' </summary>
  Public Property Vat() As Decimal
    Get
      Vat = CDec(VB.Left(sVAT.Value, 6) & "," & VB.Right(sVAT.Value, 2))
    End Get
    Set(ByVal Value As Decimal)
      Dim sTemp As String

      sTemp = VB6.Format(Value, "000000.00")
      sVAT.Value = VB.Left(sTemp, 6) & VB.Right(sTemp, 2)
    End Set
  End Property

  ''' <summary>
  ''' This and the other enum properties store the value as one digit in a one-character field and
  ''' read it back with CShort. Every enum stored this way has values from 0 to 9.
  ''' </summary>
  Public Property Bonline() As HandlingType
    Get
      Bonline = CShort(sBOnline.Value)
    End Get
    Set(ByVal Value As HandlingType)
      sBOnline.Value = CStr(Value)
    End Set
  End Property

  Public Property Checkin() As TransType
    Get
      Checkin = CShort(sCheckin.Value)
    End Get
    Set(ByVal Value As TransType)
      sCheckin.Value = CStr(Value)
    End Set
  End Property

  Public Property Debtype() As CardType
    Get
      Debtype = CShort(sDebType.Value)
    End Get
    Set(ByVal Value As CardType)
      sDebType.Value = CStr(Value)
    End Set
  End Property

  Public Property Extra() As ExtraType
    Get
      Extra = CShort(sExtra.Value)
    End Get
    Set(ByVal Value As ExtraType)
      sExtra.Value = CStr(Value)
    End Set
  End Property

  ''' <summary>
  ''' Keeps the Date for the receipt header and a 12-character yymmddhhmmss text for the transaction
  ''' field, and the setter updates both together.
  ''' </summary>
  Public Property DateTime() As Date
    Get
      DateTime = dtmDateTime
    End Get
    Set(ByVal Value As Date)
      sDateTime.Value = VB6.Format(Value, "yymmddhhmmss")
      dtmDateTime = Value
    End Set
  End Property

  Public Property Mtype() As MACType
    Get
      Mtype = CShort(sMType.Value)
    End Get
    Set(ByVal Value As MACType)
      sMType.Value = CStr(Value)
    End Set
  End Property

  Public Property Ksn() As String
    Get
      Ksn = sKSn.Value
    End Get
    Set(ByVal Value As String)
      ' Right-aligned with spaces in 20 characters, so the empty default becomes 20 spaces.
      PadAlphaString(sKSn.Value, VB.Left(Value, 20))
    End Set
  End Property

  Public Property Mac() As String
    Get
      Mac = sMAC.Value
    End Get
    Set(ByVal Value As String)
      PadAlphaString(sMAC.Value, VB.Left(Value, 8))
    End Set
  End Property

  Public Property Vertyp() As VerificationType
    Get
      Vertyp = CShort(sVerTyp.Value)
    End Get
    Set(ByVal Value As VerificationType)
      sVerTyp.Value = CStr(Value)
    End Set
  End Property

  Public Property Pin() As String
    Get
      Pin = sPIN.Value
    End Get
    Set(ByVal Value As String)
      PadAlphaString(sPIN.Value, VB.Left(Value, 16))
    End Set
  End Property

  Public Property PINlgt() As Integer
    Get
      PINlgt = CInt(sPINLgt.Value)
    End Get
    Set(ByVal Value As Integer)
      ' Zero-padded to two digits, so 4 is stored as "04" and the default 0 as "00".
      PadNumString(sPINLgt.Value, VB.Left(Value, 2))
    End Set
  End Property

  Public Property Afpk() As String
    Get
      Afpk = sAfpk.Value
    End Get
    Set(ByVal Value As String)
      PadNumString(sAfpk.Value, VB.Left(Value, 1))
    End Set
  End Property

  Public Property Trk2flg() As TrackType
    Get
      Trk2flg = CShort(sTrk2Flg.Value)
    End Get
    Set(ByVal Value As TrackType)
      sTrk2Flg.Value = CStr(Value)
    End Set
  End Property

  Public Property Trk3flg() As TrackType
    Get
      Trk3flg = CShort(sTrk3Flg.Value)
    End Get
    Set(ByVal Value As TrackType)
      sTrk3Flg.Value = CStr(Value)
    End Set
  End Property

  ''' <summary>
  ''' Read-only; the initializer builds the value from DID and the timestamp.
  ''' </summary>
  Public ReadOnly Property Research() As String
    Get
      Research = sResearch.Value
    End Get
  End Property

  Public Property Repeat() As RepeatType
    Get
      Repeat = CShort(sRepeat.Value)
    End Get
    Set(ByVal Value As RepeatType)
      sRepeat.Value = CStr(Value)
    End Set
  End Property

  Public Property Message() As String
    Get
      Message = sMessage.Value
    End Get
    Set(ByVal Value As String)
      PadAlphaString(sMessage.Value, VB.Left(Value, 16))
    End Set
  End Property

  Public Property CntrlNbr() As String
    Get
      CntrlNbr = sCntrlNbr.Value
    End Get
    Set(ByVal Value As String)
      ' Right-aligned with spaces in six characters; txtControlNumber_TextChanged calls it on
      ' every edit.
      PadAlphaString(sCntrlNbr.Value, VB.Left(Value, 6))
    End Set
  End Property

  Public Property AnswFlg() As AnswerType
    Get
      AnswFlg = CShort(sAnswFlg.Value)
    End Get
    Set(ByVal Value As AnswerType)
      sAnswFlg.Value = CStr(Value)
    End Set
  End Property

  Public Property ConAnswFlg() As ConfirmAnswerType
    Get
      ConAnswFlg = CShort(sConAnswFlg.Value)
    End Get
    Set(ByVal Value As ConfirmAnswerType)
      sConAnswFlg.Value = CStr(Value)
    End Set
  End Property

  Public Property ConFlg() As ConfirmType
    Get
      ConFlg = CShort(sConFlg.Value)
    End Get
    Set(ByVal value As ConfirmType)
      sConFlg.Value = CStr(value)
    End Set
  End Property

  Public Property DistCode() As String
    Get
      DistCode = sDistCode.Value
    End Get
    Set(ByVal Value As String)
      PadNumString(sDistCode.Value, VB.Left(Value, 15))
    End Set
  End Property

  Public Property OtNbr() As Integer
    Get

      ' Returns 0 when the six stored characters are not numeric. The setter zero-pads to six
      ' digits, so 42 becomes "000042".
      If IsNumeric(sOtNbr.Value) Then
        OtNbr = CInt(sOtNbr.Value)
      Else
        OtNbr = 0
      End If

    End Get
    Set(ByVal Value As Integer)
      PadNumString(sOtNbr.Value, VB.Left(Value, 6))
    End Set
  End Property

  Public Property CardNbr() As String
    Get
      ' Stored left-aligned with trailing spaces to 20 characters and returned trimmed, so the
      ' receipt builders see the real length of the card number.
      CardNbr = Trim(sCardNbr.Value)
    End Get
    Set(ByVal Value As String)
      sCardNbr.Value = VB.Left(Value & New String(" ", 20), 20)
    End Set
  End Property

  Public Property ExpDat() As String
    Get
      ExpDat = Trim(sExpDat.Value)
    End Get
    Set(ByVal Value As String)
      sExpDat.Value = VB.Left(Value, 4)
    End Set
  End Property

  Public Property ClrCmpny() As String
    Get

      ' Returns "0" when the stored character is not a digit.
      If IsNumeric(sClrCmpny.Value) Then
        ClrCmpny = sClrCmpny.Value
      Else
        ClrCmpny = CStr(0)
      End If
    End Get
    Set(ByVal Value As String)
      PadAlphaString(sClrCmpny.Value, VB.Left(Value, 1))
    End Set
  End Property

  Public Property ClrTxt() As String
    Get
      ClrTxt = sClrTxt.Value
    End Get
    Set(ByVal Value As String)
      sClrTxt.Value = VB.Left(Value, 8)
    End Set
  End Property

  Public Property AuthSrc() As String
    Get
      AuthSrc = sAuthSrc.Value
    End Get
    Set(ByVal Value As String)
      ' Zero-padded to two characters, so "5" becomes "05".
      PadNumString(sAuthSrc.Value, VB.Left(Value, 2))
    End Set
  End Property

  Public Property Status() As String
    Get
      Status = sStatus.Value
    End Get
    Set(ByVal Value As String)
      sStatus.Value = VB.Left(Value, 3)
    End Set
  End Property

  ''' <summary>
  ''' Read-only bonus amount decoded the same way as CrdAmnt. It returns 0 when the rebuilt text is
  ''' not numeric.
  ''' </summary>
  Public ReadOnly Property CurBonus() As Decimal
    Get
      Dim sAmount As String
      sAmount = VB.Left(sCurBonus.Value, 6) & "," & VB.Right(sCurBonus.Value, 2)

      If IsNumeric(sAmount) Then
        CurBonus = CDec(sAmount)
      Else
        CurBonus = 0
      End If
    End Get
  End Property

  Public Property RecCodes() As String
    Get
      RecCodes = sRecCodes.Value
    End Get
    Set(ByVal Value As String)
      ' Left cuts at eight characters, and the four-character buffer then keeps only the first
      ' four.
      sRecCodes.Value = VB.Left(Value, 8)
    End Set
  End Property

  Public Property Text() As String
    Get
      ' Returned trimmed, up to 32 characters.
      Text = Trim(sText.Value)
    End Get
    Set(ByVal Value As String)
      sText.Value = VB.Left(Value, 32)
    End Set
  End Property

  ''' <summary>
  ''' Holds up to 100 characters and is returned trimmed. The receipt builders print its first 37
  ''' characters when it is not blank.
  ''' </summary>
  Public Property PText() As String
    Get
      PText = Trim(sPText.Value)
    End Get
    Set(ByVal Value As String)
      sPText.Value = VB.Left(Value, 100)
    End Set
  End Property

#End Region

#End Region

  ''' <summary>
  ''' Runs one card payment as a modal dialog. It binds the WithEvents fields to frmSpectra's
  ''' controls, shows the receipt header and detail, sends the opening a44 request when idle, and
  ''' blocks in ShowDialog while the timer and button handlers run the exchange. It returns
  ''' scoSuccess once the dialog closes, whatever the outcome, which State holds; scoFailure means a
  ''' receipt part failed or an error occurred.
  ''' </summary>
  Public Function Purchase() As ResultType

    Dim iLine As Short
    Dim frmDialog As frmSpectra

    On Error GoTo PROC_ERR

    ' DefInstance gives the form's shared default instance. Assigning its controls to the
    ' WithEvents fields attaches this class's Tick, Click and text handlers to them.
    frmDialog = frmSpectra.DefInstance
    frmStatus = frmDialog
    With frmDialog
      tmrMsg = .MsgTimer
      lstHeader = .lstHeader
      lstDetail = .lstDetail
      lstAnswer = .lstAnswer
      lblStatus = .lblInfo
      txtControlNumber = .txtCtrlNr
      lblControlNumber = .lblCtrlNr
      cmdOK = .cmdSend
      cmdCancel = .cmdCancel
      List = .List

      .Text = "Spectracard - " & "Version " & Me.Version
      ' Handle.ToInt32 narrows the window handle to the 32-bit Integer that the Declare signatures
      ' use.
      Session.lHWnd = .Handle.ToInt32
    End With

    'Prepare and send transaction
    If CreateReceiptHeader() = ResultType.scoFailure Then
      Purchase = ResultType.scoFailure
      Exit Function
    End If

    If CreateReceiptDetail() = ResultType.scoFailure Then
      Purchase = ResultType.scoFailure
      Exit Function
    End If

    lstHeader.Items.Clear()
    For iLine = 1 To UBound(Receipt.Header)
      lstHeader.Items.Add(Receipt.Header(iLine))
    Next iLine
    lstDetail.Items.Clear()
    lstDetail.Items.Add("")
    ' The detail list starts with an empty line and then index 2, so the leading dash line at
    ' index 1 is shown as a blank line.
    For iLine = 2 To UBound(Receipt.Detail)
      lstDetail.Items.Add(Receipt.Detail(iLine))
    Next iLine
    lblStatus.Text = "Betaling kr " & VB6.Format(Totamnt, "#####0.00")

    lstAnswer.Items.Clear()

    ' Only an idle object sends the opening a44 request. In any other state the dialog opens
    ' without sending, and OK or Cancel act on that state.
    Select Case Me.State
      Case StateType.scoIdle
        Session.lHandle = SendTransaction_a44()

    End Select

    ' Blocks until a button handler closes the form.
    frmDialog.ShowDialog()

    Purchase = ResultType.scoSuccess

    ' Clearing the WithEvents fields detaches the handlers from the form's controls before
    ' returning.
    tmrMsg = Nothing
    lblStatus = Nothing
    lstHeader = Nothing
    lstDetail = Nothing
    lstAnswer = Nothing
    txtControlNumber = Nothing
    lblControlNumber = Nothing
    cmdOK = Nothing
    cmdCancel = Nothing
    frmDialog = Nothing
    List = Nothing
    Exit Function

' Any error here leaves the object scoClosed with scoFailure, so State no longer reads idle
' afterwards.
PROC_ERR:
    SpectraState = StateType.scoClosed
    SpectraResult = ResultType.scoFailure
    Purchase = ResultType.scoFailure

  End Function

End Class
