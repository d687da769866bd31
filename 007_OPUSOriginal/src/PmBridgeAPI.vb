' Binds the unmanaged PmBridge.dll entry points for patient, image, window and user handling, and
' defines the Short codes those calls take and return. Every function except DxStart returns a
' Short status that callers compare with the PMB_ result constants, where PMB_OK (zero) means
' success. Most calls carry only numbers and strings. DxSetWorklistEntry and DxInquireImage also
' pass caller-owned arrays by pointer. DxGetImage and DxGetOverviewImage take a target file name
' plus a DX_IF_ format code.
Imports System.Runtime.InteropServices

Module PmBridgeAPI

    '-- ===================
    '-- = Function Results =
    '-- ===================
    Public Const PMB_OK As Short = 0
    ''' <summary>
    ''' The failure codes run from 1 to 20 with no gaps, but a caller branching on them should still
    ''' keep a fallback branch for values outside this list.
    ''' </summary>
    Public Const PMB_DX_NOT_RUNNING As Short = 1
    Public Const PMB_LOGIN_FAILED As Short = 2
    Public Const PMB_PATIENT_NOT_FOUND As Short = 3
    Public Const PMB_INSERT_FAILED As Short = 4
    Public Const PMB_UPDATE_FAILED As Short = 5
    Public Const PMB_DELETE_FAILED As Short = 6
    Public Const PMB_DELETE_NOT_ALLOWED As Short = 7
    Public Const PMB_LOGIN_NOT_YET_OK As Short = 8
    Public Const PMB_DX_BUSY As Short = 9
    Public Const PMB_INVALID_IMAGE_INDEX As Short = 10
    Public Const PMB_PATIENT_NOT_SELECTED As Short = 11
    Public Const PMB_NO_IMAGES_FOUND As Short = 12
    Public Const PMB_GET_IMAGE_FAILED As Short = 13
    Public Const PMB_WRITE_IMAGE_FAILED As Short = 14
    Public Const PMB_REQUIRED_FIELD_MISSING As Short = 15
    Public Const PMB_PATIENT_EXISTS As Short = 16
    Public Const PMB_PATIENT_ID_CONFLICT As Short = 17
    Public Const PMB_IMAGE_IN_LONG_TERM_ARCH As Short = 18
    Public Const PMB_AMBIGUOUS_PATIENT_ID As Short = 19
    Public Const PMB_INVALID_BIRTH_DATE As Short = 20

    '-- =================
    '-- = Image Types IT =
    '-- =================
    Public Const DX_IT_PAN As Short = 0
    ''' <summary>
    ''' These are the values for the nImageType argument of DxCaptureImage, numbered 0 to 5.
    ''' </summary>
    Public Const DX_IT_CEPH As Short = 1
    Public Const DX_IT_INTRA As Short = 2
    Public Const DX_IT_INTRACAM As Short = 3
    Public Const DX_IT_TWAIN As Short = 4
    Public Const DX_IT_CR_SCANNER As Short = 5

    '-- ============
    '-- = File Formats =
    '-- ============
    Public Const DX_IF_TIFF As Short = 0
    ''' <summary>
    ''' These are the values for the nFileFormat argument of DxGetImage and DxGetOverviewImage.
    ''' </summary>
    Public Const DX_IF_JPEG As Short = 1
    Public Const DX_IF_BMP As Short = 2

    '-- ========================
    '-- = Image Information Indexes =
    '-- ========================
    Public Const DX_INDEX_IMAGE_TYPE As Short = 1
    ''' <summary>
    ''' These indexes start at 1, not 0, and leave 11 to 20 unnamed below the DX_MAX_INDEX value of
    ''' 20.
    ''' </summary>
    Public Const DX_INDEX_FILE_FORMAT As Short = 2
    Public Const DX_INDEX_FILE_SIZE As Short = 3
    Public Const DX_INDEX_IMAGE_DATE As Short = 4
    Public Const DX_INDEX_IMAGE_TIME As Short = 5
    Public Const DX_INDEX_VOLTAGE As Short = 6
    Public Const DX_INDEX_CURRENT As Short = 7
    Public Const DX_INDEX_EXP_TIME As Short = 8
    Public Const DX_INDEX_PIXEL_SIZE As Short = 9
    Public Const DX_INDEX_IMAGE_ID As Short = 10
    Public Const DX_MAX_INDEX As Short = 20
    Public Const DX_MAX_TEETH As Short = 32

    '-- ========================
    '-- = Access Level ACL =
    '-- ========================
    Public Const DX_ACL_VIEW_IMAGE As Short = 0
    ''' <summary>
    ''' These are the values for the nAccessLevel argument of DxSetUser; the value 3 is not defined,
    ''' so they do not form a contiguous range.
    ''' </summary>
    Public Const DX_ACL_ACQUIRE_IMAGE As Short = 1
    Public Const DX_ACL_DELETE_IMAGE As Short = 2
    Public Const DX_ACL_ADMINISTRATION As Short = 4

    '-- ========================
    '-- = Window Size for Image Retrieval =
    '-- ========================
    Public Const DX_RWND_CLOSE As Short = (-1)
    ''' <summary>
    ''' DX_RWND_CLOSE is negative while the two open sizes are 0 and 1, so nWindowSize &gt;= 0 tells
    ''' an open size from a close request.
    ''' </summary>
    Public Const DX_RWND_SIZE_SMALL As Short = 0
    Public Const DX_RWND_SIZE_FULL As Short = 1

    '-- ========================
    '-- = Toolbar and Statusbar = 
    '-- ========================
    Public Const DX_SHOW_BAR As Short = 1
    ''' <summary>
    ''' Hide is -1 rather than 0, so passing 0 to DxShowToolbar or DxShowStatusbar matches neither
    ''' named value.
    ''' </summary>
    Public Const DX_HIDE_BAR As Short = (-1)

    '-- ==========
    '-- = Functions =
    '-- ==========
    Declare Function DxStart Lib "PmBridge.dll" () As Integer
    ''' <summary>
    ''' A Declare statement without Ansi, Unicode or Auto marshals its strings as ANSI, and a ByRef
    ''' String parameter lets the native side hand a changed string back to the caller.
    ''' </summary>
    Declare Function DxSetWindowPlacement Lib "PmBridge.dll" (ByVal nShowCmd As Short) As Short
    Declare Function DxSelectPatient Lib "PmBridge.dll" (ByRef PatientID As String, ByRef nImageCount As Short) As Short
    Declare Function DxInsertPatient Lib "PmBridge.dll" (ByRef PatientID As String, ByRef FamilyName As String, ByRef FirstName As String, ByRef BirthDate As String, ByRef Doctor As String) As Short
    Declare Function DxUpdatePatient Lib "PmBridge.dll" (ByRef PatientID As String, ByRef FamilyName As String, ByRef FirstName As String, ByRef BirthDate As String, ByRef Doctor As String) As Short
    Declare Function DxDeletePatient Lib "PmBridge.dll" (ByRef PatientID As String) As Short
    Declare Function DxGetDBStatus Lib "PmBridge.dll" () As Short
    Declare Function DxExit Lib "PmBridge.dll" () As Short
    Declare Function DxMoveWindow Lib "PmBridge.dll" (ByVal x0 As Integer, ByVal y0 As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Short
    Declare Function DxAlwaysOnTop Lib "PmBridge.dll" (ByVal nOnTop As Short) As Short
    Declare Function DxCaptureImage Lib "PmBridge.dll" (ByVal nImageType As Short) As Short
    Declare Function DxSelectImage Lib "PmBridge.dll" () As Short
    ''' <summary>
    ''' arrToothMask reaches the library as a pointer to its first element with no length, so the
    ''' caller must allocate it at least as long as the library reads.
    ''' </summary>
    Declare Function DxSetWorklistEntry Lib "PmBridge.dll" (ByRef PatientID As String, ByRef StartDate As String, ByRef StartTime As String, ByRef Modality As String, ByRef StepID As String, ByRef StepDesc As String, ByRef ProcedureID As String, ByRef ProcedureDesc As String, ByRef StudyInstanceUID As String, ByRef AccessionNumber As String, <MarshalAs(UnmanagedType.LPArray)> ByVal arrToothMask() As Short) As Short
    ''' <summary>
    ''' Short and Integer arrays are blittable, so the marshaller pins them. Values the library
    ''' writes into arrImageParam and arrTmpToothMask are therefore visible to the caller after
    ''' return, despite ByVal.
    ''' </summary>
    Declare Function DxInquireImage Lib "PmBridge.dll" (ByVal nIndex As Short, <MarshalAs(UnmanagedType.LPArray)> ByVal arrImageParam() As Integer, <MarshalAs(UnmanagedType.LPArray)> ByVal arrTmpToothMask() As Short) As Short
    Declare Function DxGetImage Lib "PmBridge.dll" (ByVal nIndex As Short, ByVal nConvertTo8bit As Short, ByVal nEnhance As Short, ByVal nFileFormat As Short, ByRef FileName As String) As Short
    Declare Function DxGetOverviewImage Lib "PmBridge.dll" (ByVal nIndex As Short, ByVal nFileFormat As Short, ByRef FileName As String) As Short
    Declare Function DxSetUser Lib "PmBridge.dll" (ByRef Username As String, ByVal nAccessLevel As Short) As Short
    Declare Function DxDeselectPatient Lib "PmBridge.dll" () As Short
    Declare Function DxSetImageRetrievalWindowSize Lib "PmBridge.dll" (ByVal nWindowSize As Short) As Short
    ''' <summary>
    ''' All five arguments are ByRef, so the library can fill the size code and the left, right, top
    ''' and bottom edges straight into the caller's variables.
    ''' </summary>
    Declare Function DxGetImageRetrievalWindowSize Lib "PmBridge.dll" (ByRef nWindowSize As Short, ByRef nLeft As Integer, ByRef nRight As Integer, ByRef nTop As Integer, ByRef nBottom As Integer) As Short
    ''' <summary>
    ''' nShow is an Integer while DX_SHOW_BAR and DX_HIDE_BAR are Short; the constants widen
    ''' implicitly, so they can be passed directly.
    ''' </summary>
    Declare Function DxShowToolbar Lib "PmBridge.dll" (ByVal nShow As Integer) As Short
    Declare Function DxShowStatusbar Lib "PmBridge.dll" (ByVal nShow As Integer) As Short
    ''' <summary>
    ''' The argument order is top, bottom, left, right, unlike the x, y, width, height order of
    ''' DxMoveWindow.
    ''' </summary>
    Declare Function DxSetMaxLimits Lib "PmBridge.dll" (ByVal nMinTop As Integer, ByVal nMaxBottom As Integer, ByVal nMinLeft As Integer, ByVal nMaxRight As Integer) As Short

    ''' <summary>
    ''' Unlike the Declare lines above, this binding uses DllImport with an empty body. The runtime
    ''' ignores the body and forwards each call to the DxOpenImage export, with only numeric
    ''' arguments to marshal.
    ''' </summary>
    <DllImport("PmBridge.dll", EntryPoint:="DxOpenImage")>
    Public Function DxOpenImage(ByVal nIndex As Short, ByVal nImageID As Integer) As Short
    End Function

End Module
