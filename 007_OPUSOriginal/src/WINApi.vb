' Gathers the Win32 constants, Declare statements, interop structures and callback delegates that
' the rest of the program uses to call native code, plus one helper that opens a URL. The
' declarations are grouped by area: window placement, printers, GDI brushes and regions, locale
' and dates, drives and network names, INI files, folder browsing, window enumeration and a DDE
' client. Most string functions bind to their ANSI "A" exports, so a VB String is passed as ANSI
' text, and an output string must be pre-sized by the caller. Structures are passed ByRef so the
' native side fills the caller's copy. Any delegate handed to native code must stay referenced for
' as long as that code may call it.
Imports OPUS.Original
Namespace Global.OPUS.Original
    Module WINApi
        ''' <summary>
        ''' Key code for GetAsyncKeyState. The returned Short has its high bit set while the key is
        ''' down, so a negative result means Ctrl is currently held.
        ''' </summary>
        Public Const VK_CONTROL As Short = 17
        ''' <summary>
        ''' Show commands for the nShowCmd argument of ShellExecute and WinExec. SW_SHOWMAXIMIZED
        ''' and SW_MAXIMIZE share the value 3, as they do in the Win32 headers.
        ''' </summary>
        Public Const SW_HIDE As Short = 0
        Public Const SW_SHOWNORMAL As Short = 1
        Public Const SW_SHOWMINIMIZED As Short = 2
        Public Const SW_SHOWMAXIMIZED As Short = 3
        Public Const SW_MAXIMIZE As Short = 3
        Public Const SW_SHOWNOACTIVATE As Short = 4
        Public Const SW_SHOW As Short = 5
        Public Const SW_MINIMIZE As Short = 6
        Public Const SW_SHOWMINNOACTIVE As Short = 7
        Public Const SW_SHOWNA As Short = 8
        Public Const SW_RESTORE As Short = 9
        Public Const SW_SHOWDEFAULT As Short = 10
        ''' <summary>
        ''' ShellExecute signals failure with a result of 32 or less, and these are the codes it can
        ''' return. For example, a result of 2 matches SE_ERR_FNF (file not found), while any result
        ''' above 32 means the launch succeeded.
        ''' </summary>
        Public Const SE_ERR_FNF As Short = 2
        Public Const SE_ERR_PNF As Short = 3
        Public Const SE_ERR_ACCESSDENIED As Short = 5
        Public Const SE_ERR_OOM As Short = 8
        Public Const SE_ERR_DLLNOTFOUND As Short = 32
        Public Const SE_ERR_SHARE As Short = 26
        Public Const SE_ERR_ASSOCINCOMPLETE As Short = 27
        Public Const SE_ERR_DDETIMEOUT As Short = 28
        Public Const SE_ERR_DDEFAIL As Short = 29
        Public Const SE_ERR_DDEBUSY As Short = 30
        Public Const SE_ERR_NOASSOC As Short = 31
        ''' <summary>
        ''' Returned by ShellExecute and WinExec when the target is not a valid executable image.
        ''' </summary>
        Public Const ERROR_BAD_FORMAT As Short = 11
        ''' <summary>
        ''' OPAQUE and TRANSPARENT are background modes. The HS_ values are hatch styles for the
        ''' nIndex argument of CreateHatchBrush.
        ''' </summary>
        Public Const OPAQUE As Short = 2
        Public Const TRANSPARENT As Short = 1
        Public Const HS_BDIAGONAL As Short = 3
        Public Const HS_HORIZONTAL As Short = 0
        ''' <summary>
        ''' These are passed as hWndInsertAfter to SetWindowPos. The conLorbevel flags combine with Or as
        ''' wFlags.
        ''' </summary>
        Public Const conHwndTopmost As Short = -1
        ''' <summary>
        ''' Declared as Short, these widen to Integer with sign extension, so -1 reaches
        ''' SetWindowPos as the all-bits-set handle value that the API reads as the topmost marker.
        ''' </summary>
        Public Const conHwndNoTopmost As Short = -2
        ''' <summary>
        ''' Or-ing both flags gives 16 Or 64 = 80, which shows the window without activating it when
        ''' passed as wFlags.
        ''' </summary>
        Public Const conLorbevelNoActivate As Short = 16
        Public Const conLorbevelShowWindow As Short = 64
        ''' <summary>
        ''' Capability indices for the printer's DeviceCapabilities query (bins, paper sizes,
        ''' orientation).
        ''' </summary>
        Public Const DC_BINS As Short = 6
        Public Const DC_BINNAMES As Short = 12
        Public Const DC_PAPERS As Short = 2
        Public Const DC_ORIENTATION As Short = 17
        Public Const DC_PAPERNAMES As Short = 16
        ''' <summary>
        ''' DATE_ flags go in the dwFlags argument of GetDateFormat, and the LOCALE_ values in the
        ''' LCType argument of GetLocaleInfo.
        ''' </summary>
        Public Const DATE_LONGDATE As Short = 2
        Public Const DATE_SHORTDATE As Short = 1
        Public Const LOCALE_SLONGDATE As Short = 32
        Public Const LOCALE_SSHORTDATE As Short = 31
        Public Const LOCALE_SCURRENCY As Short = 20
        Public Const LOCALE_SMONDECIMALSEP As Short = 22
        Public Const LOCALE_SDECIMAL As Short = 14
        Public Const LOCALE_STHOUSAND As Short = 15
        ''' <summary>
        ''' Combo box message numbers that open the drop-down list or ask whether it is open.
        ''' </summary>
        Public Const CB_SHOWDROPDOWN As Short = 335
        Public Const CB_GETDROPPEDSTATE As Short = 343
        ''' <summary>
        ''' Result codes of WNetGetConnection. ERROR_MORE_DATA means the remote name did not fit in
        ''' the buffer that was passed. ERROR_NOT_CONNECTED means the local name is not a mapped
        ''' network drive.
        ''' </summary>
        Public Const NO_ERROR As Short = 0
        Public Const ERROR_BAD_DEVICE As Short = 1200
        Public Const ERROR_NOT_CONNECTED As Short = 2250
        Public Const ERROR_MORE_DATA As Short = 234
        Public Const ERROR_CONNECTION_UNAVAIL As Short = 1201
        Public Const ERROR_NO_NETWORK As Short = 1222
        Public Const ERROR_EXTENDED_ERROR As Short = 1208
        Public Const ERROR_NO_NET_OR_BAD_PATH As Short = 1203
        ''' <summary>
        ''' Return values of GetDriveType. DRIVE_NO_ROOT_DIR comes back when the path passed is not
        ''' a valid root.
        ''' </summary>
        Public Const DRIVE_UNKNOWN As Short = 0
        Public Const DRIVE_NO_ROOT_DIR As Short = 1
        Public Const DRIVE_REMOVABLE As Short = 2
        Public Const DRIVE_FIXED As Short = 3
        Public Const DRIVE_REMOTE As Short = 4
        Public Const DRIVE_CDROM As Short = 5
        Public Const DRIVE_RAMDISK As Short = 6
        ''' <summary>
        ''' Goes in BrowseInfo.ulFlags so the folder dialog only accepts file-system directories.
        ''' </summary>
        Public Const BIF_RETURNONLYFSDIRS As Short = 1
        ''' <summary>
        ''' WM_SETREDRAW with wParam 0 suspends repainting of a control and 1 resumes it. WM_SETTEXT
        ''' replaces a window's text.
        ''' </summary>
        Public Const WM_SETREDRAW As Short = 11
        Public Const WM_SETTEXT As Short = 12
        ''' <summary>
        ''' DDEML error codes returned by DdeInitialize and DdeGetLastError. Every failure code lies
        ''' in the contiguous range from 16384 (&amp;H4000) up to 16401.
        ''' </summary>
        Public Const DMLERR_NO_ERROR As Short = 0
        Public Const DMLERR_ADVACKTIMEOUT As Short = 16384
        Public Const DMLERR_BUSY As Short = 16385
        Public Const DMLERR_DATAACKTIMEOUT As Short = 16386
        Public Const DMLERR_DLL_NOT_INITIALIZED As Short = 16387
        Public Const DMLERR_DLL_USAGE As Short = 16388
        Public Const DMLERR_EXECACKTIMEOUT As Short = 16389
        Public Const DMLERR_INVALIDPARAMETER As Short = 16390
        Public Const DMLERR_LOW_MEMORY As Short = 16391
        Public Const DMLERR_MEMORY_ERROR As Short = 16392
        Public Const DMLERR_NOTPROCESSED As Short = 16393
        Public Const DMLERR_NO_CONV_ESTABLISHED As Short = 16394
        Public Const DMLERR_POKEACKTIMEOUT As Short = 16395
        Public Const DMLERR_POSTMSG_FAILED As Short = 16396
        Public Const DMLERR_REENTRANCY As Short = 16397
        Public Const DMLERR_SERVER_DIED As Short = 16398
        Public Const DMLERR_SYS_ERROR As Short = 16399
        Public Const DMLERR_UNADVACKTIMEOUT As Short = 16400
        Public Const DMLERR_UNFOUND_QUEUE_ID As Short = 16401
        ''' <summary>
        ''' Each XTYP value is an XCLASS bit, plus a transaction code held in bits 4 to 7 (XTYP_MASK
        ''' = 240 = &amp;HF0), plus optional flags. For example, XTYP_REQUEST 8368 = 8192
        ''' (XCLASS_DATA) + 176, and (8368 And 240) &gt;&gt; XTYP_SHIFT gives 11. XTYP_EXECUTE 16464
        ''' = 16384 (XCLASS_FLAGS) + 80, which gives code 5.
        ''' </summary>
        Public Const XCLASS_BOOL As Integer = 4096
        Public Const XCLASS_DATA As Integer = 8192
        Public Const XCLASS_FLAGS As Integer = 16384
        Public Const XCLASS_NOTIFICATION As Integer = 32768
        Public Const XTYPF_NOBLOCK As Integer = 2
        Public Const XTYP_ADVDATA As Integer = 16400
        Public Const XTYP_ADVREQ As Integer = 8226
        Public Const XTYP_ADVSTART As Integer = 4144
        Public Const XTYP_ADVSTOP As Integer = 32832
        Public Const XTYP_CONNECT As Integer = 4194
        Public Const XTYP_CONNECT_CONFIRM As Integer = 32882
        Public Const XTYP_DISCONNECT As Integer = 32962
        Public Const XTYP_ERROR As Integer = 32770
        Public Const XTYP_EXECUTE As Integer = 16464
        Public Const XTYP_MASK As Integer = 240
        Public Const XTYP_MONITOR As Integer = 33010
        Public Const XTYP_POKE As Integer = 16528
        Public Const XTYP_REGISTER As Integer = 32930
        Public Const XTYP_REQUEST As Integer = 8368
        Public Const XTYP_SHIFT As Short = 4
        Public Const XTYP_UNREGISTER As Integer = 32978
        Public Const XTYP_WILDCONNECT As Integer = 8418
        Public Const XTYP_XACT_COMPLETE As Integer = 32896
        ''' <summary>
        ''' Code pages for DdeCreateStringHandle and DdeQueryString. CP_WINANSI matches the ANSI
        ''' exports declared below. CF_TEXT is the plain-text clipboard format used as wFmt in
        ''' transactions.
        ''' </summary>
        Public Const CP_WINANSI As Short = 1004
        Public Const CP_WINUNICODE As Short = 1200
        Public Const CF_TEXT As Short = 1
        ''' <summary>
        ''' Flags combined with Or into the afCmd argument of DdeInitialize. The MF_ monitor flags
        ''' only take effect together with APPCLASS_MONITOR.
        ''' </summary>
        Public Const CBF_SKIP_ALLNOTIFICATIONS As Integer = 3932160
        Public Const APPCLASS_MONITOR As Short = 1
        Public Const APPCMD_CLIENTONLY As Integer = 16
        Public Const MF_CALLBACKS As Integer = 134217728
        Public Const MF_CONV As Integer = 1073741824
        Public Const MF_ERRORS As Integer = 268435456
        Public Const MF_HSZ_INFO As Integer = 16777216
        Public Const MF_LINKS As Integer = 536870912
        Public Const MF_POSTMSGS As Integer = 67108864
        Public Const MF_SENDMSGS As Integer = 33554432
        ''' <summary>
        ''' Passing TIMEOUT_ASYNC as dwTimeout makes DdeClientTransaction start the transaction and
        ''' return at once instead of waiting for the server.
        ''' </summary>
        Public Const TIMEOUT_ASYNC As Short = -1
        Public Const QID_SYNC As Short = -1
        ''' <summary>
        ''' Bits of the 16-bit DDE status word returned through pdwResult. DDE_FACK is bit 15
        ''' (&amp;H8000), which only fits a Short as the negative value -32768.
        ''' </summary>
        Public Const DDE_FACK As Short = -32768
        Public Const DDE_FBUSY As Short = 16384
        Public Const DDE_FNOTPROCESSED As Short = 0
        ''' <summary>
        ''' Used as wCmd for DdeEnableCallback to resume all callbacks that were blocked for a
        ''' conversation.
        ''' </summary>
        Public Const EC_ENABLEALL As Short = 0

        ''' <summary>
        ''' Returns nonzero on success. Window handles travel as 32-bit Integers throughout this
        ''' module.
        ''' </summary>
        Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
        ''' <summary>
        ''' On success, writes the printer handle into phPrinter. Each handle it opens is released
        ''' with ClosePrinter.
        ''' </summary>
        Public Declare Function OpenPrinter Lib "winspool.drv" Alias "OpenPrinterA" (ByVal pPrinterName As String, ByRef phPrinter As Integer, ByVal pDefault As Integer) As Integer
        Public Declare Function ClosePrinter Lib "winspool.drv" (ByVal hPrinter As Integer) As Integer
        Public Declare Function IsWindow Lib "user32" (ByVal hWnd As Integer) As Integer
        ''' <summary>
        ''' Passing vbNullString for either argument sends a null pointer, so that criterion is
        ''' ignored. An empty string "" would instead require an exact match with empty text.
        ''' </summary>
        Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
        Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Integer) As Integer
        Public Declare Function MoveWindow Lib "user32" (ByVal hwnd As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer
        ''' <summary>
        ''' A null lpOperation runs the file's default verb. The result is above 32 on success;
        ''' otherwise it is one of the SE_ERR_ or ERROR_ codes above.
        ''' </summary>
        Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
        Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short
        ''' <summary>
        ''' Blocks the calling thread for the whole interval, so a call made on the UI thread
        ''' freezes the interface until it returns.
        ''' </summary>
        Public Declare Sub Sleep Lib "kernel32.dll" (ByVal dwMilliseconds As Integer)
        ''' <summary>
        ''' Counts milliseconds since system start and wraps after about 49.7 days. Stored in a
        ''' signed Integer, it turns negative after about 24.8 days, so elapsed time is taken as a
        ''' difference of two readings.
        ''' </summary>
        Public Declare Function GetTickCount Lib "kernel32" () As Integer
        ''' <summary>
        ''' CreateRectRgn, CreateHatchBrush and CreateSolidBrush each return a GDI handle that stays
        ''' allocated until it is passed to DeleteObject.
        ''' </summary>
        Public Declare Function CreateRectRgn Lib "gdi32" (ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        Public Declare Function FillRgn Lib "gdi32" (ByVal hdc As Integer, ByVal hRgn As Integer, ByVal HBrush As Integer) As Integer
        Public Declare Function CreateHatchBrush Lib "gdi32" (ByVal nIndex As Integer, ByVal crColor As Integer) As Integer
        Public Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Integer) As Integer
        Public Declare Function DeleteObject Lib "gdi32" (ByVal hObject As Integer) As Integer
        ''' <summary>
        ''' lpszDst must already be a string of at least cchDstLength characters, for example
        ''' Space(n), because the function writes into that buffer in place.
        ''' </summary>
        Public Declare Function CharToOemBuff Lib "user32" Alias "CharToOemBuffA" (ByVal lpszSrc As String, ByVal lpszDst As String, ByVal cchDstLength As Integer) As Integer
        ''' <summary>
        ''' WinExec returns a value above 31 on success. Smaller values are errors such as
        ''' ERROR_FILE_NOT_FOUND or ERROR_BAD_FORMAT.
        ''' </summary>
        Public Declare Function WinExec Lib "kernel32" (ByVal lpCmdLine As String, ByVal nCmdShow As Integer) As Integer
        Public Declare Function GetUserDefaultLangID Lib "kernel32" () As Short
        Public Declare Function GetSystemDefaultLangID Lib "kernel32" () As Short
        Public Declare Function GetUserDefaultLCID Lib "kernel32" () As Short
        ''' <summary>
        ''' With lpFormat as vbNullString, the DATE_ flag in dwFlags picks the locale's format.
        ''' lpDateStr must be pre-sized, and the return value counts the characters written
        ''' including the terminating null, so one is dropped when trimming.
        ''' </summary>
        Public Declare Function GetDateFormat Lib "kernel32" Alias "GetDateFormatA" (ByVal Locale As Integer, ByVal dwFlags As Integer, ByRef lpDate As SYSTEMTIME, ByVal lpFormat As String, ByVal lpDateStr As String, ByVal cchDate As Integer) As Integer
        Public Declare Function GetLocaleInfo Lib "kernel32" Alias "GetLocaleInfoA" (ByVal Locale As Integer, ByVal LCType As Integer, ByVal lpLCData As String, ByVal cchData As Integer) As Integer
        ''' <summary>
        ''' Fills the buffer with null-separated roots followed by a final null. With drives C and D
        ''' it writes "C:\", null, "D:\", null, null and returns 8. If the buffer is too small, it
        ''' returns the size it needs instead.
        ''' </summary>
        Public Declare Function GetLogicalDriveStrings Lib "kernel32" Alias "GetLogicalDriveStringsA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
        ''' <summary>
        ''' Expects a root path such as "C:\" and returns one of the DRIVE_ values.
        ''' </summary>
        Public Declare Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer
        Public Declare Function WNetGetConnection Lib "mpr.dll" Alias "WNetGetConnectionA" (ByVal lpLocalName As String, ByVal lpRemoteName As String, ByVal nRemoteName As Integer) As Integer
        ''' <summary>
        ''' Returns the number of characters copied, excluding the null, and copies lpDefault when
        ''' the key is missing. A vbNullString key name returns every key name in the section, each
        ''' followed by a null.
        ''' </summary>
        Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        ''' <summary>
        ''' A vbNullString lpString deletes the key, and a vbNullString lpKeyName deletes the whole
        ''' section.
        ''' </summary>
        Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        ''' <summary>
        ''' If the buffer is too small, the return value is the size required including the null,
        ''' rather than the length of the copied path.
        ''' </summary>
        Public Declare Function GetCurrentDirectory Lib "kernel32" Alias "GetCurrentDirectoryA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
        Public Declare Function SetCurrentDirectory Lib "kernel32" Alias "SetCurrentDirectoryA" (ByVal lpPathName As String) As Integer
        ''' <summary>
        ''' The returned path ends with a backslash, so a file name can be appended directly.
        ''' </summary>
        Public Declare Function GetTempPath Lib "kernel32" Alias "GetTempPathA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
        ''' <summary>
        ''' Each successful LoadLibrary raises the module's reference count, and each FreeLibrary
        ''' call lowers it again.
        ''' </summary>
        Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
        Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer
        ''' <summary>
        ''' Frees the item-ID list returned by SHBrowseForFolder, after SHGetPathFromIDList has
        ''' converted it to a path.
        ''' </summary>
        Public Declare Sub CoTaskMemFree Lib "ole32.dll" (ByVal hMem As Integer)
        Public Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByVal lpString1 As String, ByVal lpString2 As String) As Integer
        ''' <summary>
        ''' Returns an item-ID list pointer, or 0 if the user cancels. SHGetPathFromIDList writes
        ''' the path into a pre-sized buffer and returns 0 when the item is not a file-system
        ''' folder.
        ''' </summary>
        Public Declare Function SHBrowseForFolder Lib "shell32" (ByRef lpBI As BrowseInfo) As Integer
        Public Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Integer, ByVal lpBuffer As String) As Integer
        ''' <summary>
        ''' Both arguments are ByRef Byte, so passing the first element of each array copies cbCopy
        ''' bytes from that position. Both arrays must hold at least cbCopy bytes.
        ''' </summary>
        Public Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByRef hpvDest As Byte, ByRef hpvSource As Byte, ByVal cbCopy As Integer)
        ''' <summary>
        ''' Calls the delegate once per top-level window until it returns 0. The delegate instance
        ''' must remain referenced until EnumWindows returns.
        ''' </summary>
        Public Declare Function EnumWindows Lib "user32" (ByVal CallBack As DxWindowCallBack, ByVal lParam As IntPtr) As Integer
        ''' <summary>
        ''' GetWindowText and GetClassName write into a pre-sized buffer and return the number of
        ''' characters copied, excluding the null.
        ''' </summary>
        Public Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hwnd As IntPtr, ByVal lpString As String, ByVal cch As Integer) As Integer
        Public Declare Function GetWindowRect Lib "user32" (ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
        Public Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hWnd As IntPtr, ByVal lpClassName As String, ByVal nMaxCount As Integer) As Integer
        ''' <summary>
        ''' Writes the owning process id into lpdwProcessId and returns the thread id.
        ''' </summary>
        Public Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
        ''' <summary>
        ''' Returns the same format id for the same name within a session, so independent processes
        ''' agree on the format.
        ''' </summary>
        Public Declare Function RegisterClipboardFormat Lib "user32" Alias "RegisterClipboardFormatA" (ByVal lpszFormat As String) As Integer
        ''' <summary>
        ''' pidInst must hold 0 on the first call and receives the instance id. A result of
        ''' DMLERR_NO_ERROR means success, and the callback delegate must stay alive until
        ''' DdeUninitialize.
        ''' </summary>
        Public Declare Function DdeInitialize Lib "user32" Alias "DdeInitializeA" (ByRef pidInst As IntPtr, ByVal pfnCallback As DdeCallbackDelegate, ByVal afCmd As Integer, ByVal ulRes As Integer) As Integer
        Public Declare Function DdeUninitialize Lib "user32" (ByVal idInst As Integer) As Integer
        ''' <summary>
        ''' Returns a conversation handle, or zero if no server answers the service and topic pair.
        ''' </summary>
        Public Declare Function DdeConnect Lib "user32" (ByVal idInst As Integer, ByVal hszService As IntPtr, ByVal hszTopic As IntPtr, ByRef pCC As CONVCONTEXT) As IntPtr
        Public Declare Function DdeDisconnect Lib "user32" (ByVal hConv As Integer) As Integer
        ''' <summary>
        ''' Each string handle created here is released with DdeFreeStringHandle under the same
        ''' instance.
        ''' </summary>
        Public Declare Function DdeCreateStringHandle Lib "user32" Alias "DdeCreateStringHandleA" (ByVal idInst As Integer, ByVal psz As String, ByVal iCodePage As Integer) As Integer
        Public Declare Function DdeFreeStringHandle Lib "user32" (ByVal idInst As Integer, ByVal hsz As Integer) As Integer
        ''' <summary>
        ''' These two overloads send data as bytes or as text. For an XTYP_EXECUTE command, cbData
        ''' counts the terminating null. A data handle returned by a synchronous request is freed
        ''' with DdeFreeDataHandle, and pdwResult receives the DDE_ status bits.
        ''' </summary>
        Public Declare Function DdeClientTransaction Lib "user32" (ByVal pData() As Byte, ByVal cbData As Integer, ByVal hConv As Integer, ByVal hszItem As Integer, ByVal wFmt As Integer, ByVal wType As Integer, ByVal dwTimeout As Integer, ByRef pdwResult As Integer) As Integer
        Public Declare Function DdeClientTransaction Lib "user32" (ByVal pData As String, ByVal cbData As Integer, ByVal hConv As Integer, ByVal hszItem As Integer, ByVal wFmt As Integer, ByVal wType As Integer, ByVal dwTimeout As Integer, ByRef pdwResult As Integer) As Integer
        ''' <summary>
        ''' Copies up to cbMax bytes from the data handle, starting at offset cbOff, and returns the
        ''' number of bytes copied.
        ''' </summary>
        Public Declare Function DdeGetData Lib "user32" (ByVal hData As Integer, ByVal pDst As String, ByVal cbMax As Integer, ByVal cbOff As Integer) As Integer
        Public Declare Function DdeQueryConvInfo Lib "user32" (ByVal hConv As Integer, ByVal idTransaction As Integer, ByRef pConvInfo As CONVINFO) As Integer
        ''' <summary>
        ''' Passing 0 as hConvPrev returns the first conversation in the list, and 0 is returned
        ''' once the list is exhausted.
        ''' </summary>
        Public Declare Function DdeQueryNextServer Lib "user32" (ByVal hConvList As Integer, ByVal hConvPrev As Integer) As Integer
        Public Declare Function DdeConnectList Lib "user32" (ByVal idInst As Integer, ByVal hszService As Integer, ByVal hszTopic As Integer, ByVal hConvList As Integer, ByRef pCC As CONVCONTEXT) As Integer
        Public Declare Function DdeDisconnectList Lib "user32" (ByVal hConvList As Integer) As Integer
        Public Declare Function DdeQueryString Lib "user32" Alias "DdeQueryStringA" (ByVal idInst As Integer, ByVal hsz As Integer, ByVal psz As String, ByVal cchMax As Integer, ByVal iCodePage As Integer) As Integer
        Public Declare Function DdeFreeDataHandle Lib "user32" (ByVal hData As Integer) As Integer
        Public Declare Function DdeGetLastError Lib "user32" (ByVal idInst As Integer) As Integer
        Public Declare Function DdeEnableCallback Lib "user32" (ByVal idInst As Integer, ByVal hConv As Integer, ByVal wCmd As Integer) As Integer

        ''' <summary>
        ''' A null operation opens the URL with its default handler. The ShellExecute result is
        ''' discarded, so a failed launch produces no signal to the caller.
        ''' </summary>
        Public Sub HyperJump(ByVal URL As String)
            On Error Resume Next
            ShellExecute(0, vbNullString, URL, vbNullString, vbNullString, SW_SHOWNORMAL)
        End Sub

        ''' <summary>
        ''' Fields follow the order of the Win32 BROWSEINFO structure, with every pointer and handle
        ''' held as a 32-bit Integer. pszDisplayName and lpszTitle carry addresses, not strings.
        ''' </summary>
        Public Structure BrowseInfo
            Public lngHwnd As Integer
            Public pIDLRoot As Integer
            Public pszDisplayName As Integer
            Public lpszTitle As Integer
            Public ulFlags As Integer
            Public lpfnCallback As Integer
            Public lParam As Integer
            Public iImage As Integer
        End Structure

        ''' <summary>
        ''' cb must be set to the structure's size before it is passed to DdeConnect or
        ''' DdeConnectList. That size includes the nested SECURITY_QUALITY_OF_SERVICE.
        ''' </summary>
        Public Structure CONVCONTEXT
            Public cb As Integer
            Public wFlags As Integer
            Public wCountryID As Integer
            Public iCodePage As Integer
            Public dwLangID As Integer
            Public dwSecurity As Integer
            Public qos As SECURITY_QUALITY_OF_SERVICE
        End Structure

        ''' <summary>
        ''' cb must be set before DdeQueryConvInfo fills the remaining fields. wType and wFmt
        ''' describe the conversation's current transaction.
        ''' </summary>
        Public Structure CONVINFO
            Public cb As Integer
            Public hUser As Integer
            Public hConvPartner As Integer
            Public hszSvcPartner As Integer
            Public hszServiceReq As Integer
            Public hszTopic As Integer
            Public hszItem As Integer
            Public wFmt As Integer
            Public wType As Integer
            Public wStatus As Integer
            Public wConvst As Integer
            Public wLastError As Integer
            Public hConvList As Integer
            Public ConvCtxt As CONVCONTEXT
            Public hwnd As Integer
            Public hwndPartner As Integer
        End Structure

        ''' <summary>
        ''' uType carries an XTYP_ value, and hData is a data handle whose meaning depends on that
        ''' type.
        ''' </summary>
        Public Delegate Sub DdeCallbackDelegate(ByVal uType As Integer, ByVal uFmt As Integer, ByVal hConv As Integer, ByVal hszString1 As Integer, ByVal hszString2 As Integer, ByVal hData As Integer, ByVal dwData1 As Integer, ByVal dwData2 As Integer)

        ''' <summary>
        ''' Returning nonzero continues the enumeration, and returning 0 stops it.
        ''' </summary>
        Public Delegate Function DxWindowCallBack(ByVal hWnd As IntPtr, ByVal lpData As IntPtr) As Integer

        Public Structure RECT
            Public Left As Integer
            Public Top As Integer
            Public Right As Integer
            Public Bottom As Integer
        End Structure

        ''' <summary>
        ''' Embedded in CONVCONTEXT, so its layout affects that structure's size and field offsets.
        ''' </summary>
        Public Structure SECURITY_QUALITY_OF_SERVICE
            Public Length As Integer
            Public Impersonationlevel As Short
            Public ContextTrackingMode As Short
            Public EffectiveOnly As Integer
        End Structure

        ''' <summary>
        ''' Passed to GetDateFormat, where wMonth runs from 1 to 12 and wDayOfWeek is ignored.
        ''' </summary>
        Public Structure SYSTEMTIME
            Public wYear As Short
            Public wMonth As Short
            Public wDayOfWeek As Short
            Public wDay As Short
            Public wHour As Short
            Public wMinute As Short
            Public wSecond As Short
            Public wMilliseconds As Short
        End Structure

        ' For clsDentalEye.ExecDDEMessage: the Win32 values of WinExec's show command, of its
        ' file-not-found result and of DdeInitialize's client flags.
        Public Enum ShowWindowCommands As Integer
            ''' <summary>
            ''' Equal to the Short constant SW_RESTORE, but typed as an Integer enum member.
            ''' </summary>
            SW_RESTORE = 9
        End Enum

        Public Enum LoadResultEnum As Integer
            ERROR_FILE_NOT_FOUND = 2
        End Enum

        Public Enum AppClassInitEnum As Integer
            ''' <summary>
            ''' Or-ing all three gives &amp;H10 Or &amp;H2000000 Or &amp;H4000000 = &amp;H6000010
            ''' (100663312), matching the Integer constants of the same names above.
            ''' </summary>
            APPCMD_CLIENTONLY = &H10
            MF_SENDMSGS = &H2000000
            MF_POSTMSGS = &H4000000
        End Enum
    End Module
End Namespace
