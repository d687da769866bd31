' *********************************************************************
' Include file for all VisiQuick DDE commands 
' *********************************************************************


Module VQDDE32

    Public Const VQ_pht_unknown As Short = 0
    Public Const VQ_pht_xray As Short = 1     ' bilden innehåller panorama, bitewing, cephalo film(er)
    Public Const VQ_pht_color As Short = 2    ' bilden innehåller en färg bild av patienten
    Public Const VQ_pht_doc As Short = 3      ' bilden innehåller ett skannat dokument
    Public Const VQ_pht_pan As Short = 4      ' bilden innehåller en panorama - eller post operativ bild
    Public Const VQ_pht_ceph As Short = 5

    ''' <summary>
    ''' These view indices run 0 to 9, while the spi set below runs 1 to 11, so one view has a
    ''' different number in each set; the compare view is 1 here and 3 below.
    ''' </summary>
    Public Const VQ_npf_showmenu As Short = 1
    Public Const VQ_npi_defaultview As Short = 0
    Public Const VQ_npi_compareview As Short = 1
    Public Const VQ_npi_xrayview As Short = 2
    Public Const VQ_npi_colorview As Short = 3
    Public Const VQ_npi_panview As Short = 4
    Public Const VQ_npi_cephview As Short = 5
    Public Const VQ_npi_docview As Short = 6
    Public Const VQ_npi_fileview As Short = 7
    ''' <summary>
    ''' A constant declared without As takes the type of its literal, Integer, rather than Short.
    ''' </summary>
    Public Const VQ_npi_irsproview = 8
    Public Const VQ_npi_CtView = 9

    ''' <summary>
    ''' The spf values are single bits (1, 2, 4 up to 32, then 256), so they can be added or Or-ed
    ''' into one flags argument; 2 + 4 = 6 sets both oldfirst and addtoend.
    ''' </summary>
    Public Const VQ_spf_onlycheck As Short = 1
    Public Const VQ_spf_oldfirst As Short = 2
    Public Const VQ_spf_addtoend As Short = 4
    Public Const VQ_spf_2horizontal As Short = 8
    Public Const VQ_spf_single As Short = 16
    Public Const VQ_spf_bwsep = 32
    Public Const VQ_spf_tinymode As Short = 256
    Public Const VQ_spi_bitewings As Short = 1
    Public Const VQ_spi_defaultview As Short = 2
    Public Const VQ_spi_compareview As Short = 3
    Public Const VQ_spi_xrayview As Short = 4
    Public Const VQ_spi_colorview As Short = 5
    Public Const VQ_spi_panview As Short = 6
    Public Const VQ_spi_cephview As Short = 7
    Public Const VQ_spi_docview As Short = 8
    Public Const VQ_spi_fileview As Short = 9
    Public Const VQ_spi_irsproview = 10
    Public Const VQ_spi_CtView = 11

    Public Const VQ_nphf_newpat As Short = 1
    Public Const VQ_gii_paintclient As Short = 1
    Public Const VQ_gii_paintrect As Short = 2
    Public Const VQ_gii_paintrectdc As Short = 3
    Public Const VQ_gii_copydata As Short = 4
    ''' <summary>
    ''' These are single bits as well; VisiQuick.vb combines VQ_gif_fullimage + VQ_gif_photoid into
    ''' the flags value 3.
    ''' </summary>
    Public Const VQ_gif_fullimage As Short = 1
    Public Const VQ_gif_photoid As Short = 2
    Public Const VQ_gif_asjpeg = 4
    ''' <summary>
    ''' Field numbers form the part before "~" in each "|field~value" pair of a command string, so
    ''' "|10~3" sets the flags field to 3. The getimage commands put arguments 1 to 5 into fields 12
    ''' to 16.
    ''' </summary>
    Public Const VQ_flagsfld As Short = 10
    Public Const VQ_index1fld As Short = 11
    Public Const VQ_arg1fld As Short = 12
    Public Const VQ_arg2fld As Short = 13
    Public Const VQ_arg3fld As Short = 14
    Public Const VQ_arg4fld As Short = 15
    Public Const VQ_arg5fld As Short = 16

    ''' <summary>
    ''' GetEnhancedSecurityData appends this as "|40~" followed by the user's group names when
    ''' enhanced security is configured.
    ''' </summary>
    Public Const VQ_ExtRoleID As Short = 40
    Public Const VQ_dentistidfld As Short = 50
    ''' <summary>
    ''' Searches send the patient ID as field 100 and the photo ID or tooth number as field 201.
    ''' </summary>
    Public Const VQ_patidfld As Short = 100
    Public Const VQ_patfnamefld As Short = 101
    Public Const VQ_patlnamefld As Short = 102
    Public Const VQ_patbdatefld As Short = 103
    Public Const VQ_patgenderfld As Short = 104
    Public Const VQ_patstreetfld As Short = 105
    Public Const VQ_patzipfld As Short = 106
    Public Const VQ_patcityfld As Short = 107
    Public Const VQ_patcountryfld As Short = 108
    Public Const VQ_patphonefld As Short = 109
    Public Const VQ_patfaxfld As Short = 110
    Public Const VQ_patemailfld As Short = 111
    Public Const VQ_patnotesfld As Short = 112
    Public Const VQ_patsofinumfld As Short = 113
    Public Const VQ_patsrcidfld As Short = 114
    Public Const VQ_patordernumfld As Short = 115
    Public Const VQ_patdiagnosefld As Short = 116
    Public Const VQ_LinkUser As Short = 119
    Public Const VQ_photoidfld As Short = 200
    Public Const VQ_photosrchfld As Short = 201
    Public Const VQ_orgpatidfld As Short = 300
    Public Const VQ_wordlinkdotfld = 400
    Public Const VQ_wordlinkbm1fld = 401
    Public Const VQ_wordlinkbm2fld = 402
    Public Const VQ_wordlinkbm3fld = 403
    Public Const VQ_wordlinkbm4fld = 404
    Public Const VQ_wordlinkbm5fld = 405
    Public Const VQ_wordlinkbm6fld = 406
    Public Const VQ_wordlinkbm7fld = 407
    Public Const VQ_wordlinkbm8fld = 408
    Public Const VQ_wordlinkbm9fld = 409
    Public Const VQ_wordlinkbm10fld = 410
    ''' <summary>
    ''' VQCallBack2W compares the incoming message number against this value.
    ''' </summary>
    Public Const VQ_l2w_idle As Short = 0
    Public Const VQ_l2w_request As Short = 1
    Public Const VQ_spis_toothpos = 1
    Public Const VQ_lf_setclipresult = 4096
    Public Const VQ_lf_oem2ansi = 8192

    Public Const VQ_spii_Keyword = 0
    Public Const VQ_spii_All = 1

    ''' <summary>
    ''' A VB Declare without Ansi or Unicode marshals String arguments as ANSI. Each function
    ''' returns an Int32 status that the callers check themselves.
    ''' </summary>
    Public Declare Function VISI_INITI Lib "vqdde32.dll" (ByVal IniPath As String, ByVal CallBack As Int32, ByVal HWnd As Int32) As Int32
    ''' <summary>
    ''' The delegate reaches native code as a function pointer, which stays valid only while the
    ''' delegate object is alive.
    ''' </summary>
    Public Declare Function VISI_INIT2W Lib "vqdde32.dll" (ByVal IniPath As String, ByVal CallBack As VQCallBack2WDelegate, ByVal HWnd As Int32) As Int32
    Public Declare Function VISI_GETVER Lib "vqdde32.dll" () As Int32
    Public Declare Function VISI_EXIT Lib "vqdde32.dll" () As Int32
    ''' <summary>
    ''' Sends one "%VQCMD%=name|field~value..." string; callers read any result text through
    ''' VISIGETERRORSTR after it returns.
    ''' </summary>
    Public Declare Function VISI_COMMAND Lib "vqdde32.dll" (ByVal Cmd As String) As Int32
    Public Declare Function VISI_GETERRORSTR Lib "vqdde32.dll" () As IntPtr
    ''' <summary>
    ''' The ByRef Int32 parameters are received as pointers from the native caller.
    ''' </summary>
    Public Delegate Sub VQCallBack2WDelegate(ByRef Msg As Int32, ByRef WParam As Int32, ByRef LParam As Int32)
    Public Sub VQCallBack2W(ByRef Msg As Int32, ByRef WParam As Int32, ByRef LParam As Int32)
        Select Case Msg
            Case Is <> VQ_l2w_idle
        End Select

    End Sub
    ''' <summary>
    ''' Copies the ANSI text at the DLL's returned pointer into a managed string. That text carries
    ''' search results, such as the comma-separated photo ID list that VQ_ProcessSearchResult
    ''' parses, and not only error messages.
    ''' </summary>
    Public Function VISIGETERRORSTR() As String
        Return (System.Runtime.InteropServices.Marshal.PtrToStringAnsi(VISI_GETERRORSTR()))
    End Function

End Module
