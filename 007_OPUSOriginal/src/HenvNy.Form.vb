#Region "Imports"

Imports OPUS.Helfo
Imports OPUS.UI.Main.Helper
Imports OPUS.UI.General
Imports OPUS.[Global]
Imports System.ComponentModel
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region
Partial Friend Class HenvNy
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Translate()
        SetPermissions()
        _ID = 0
        _TilID = 0
        _oKode = 0
        _fKommuneLoaded = False
        _ExBrev = False
        _lngPatNo = 0
        _bAllowToChange = False
        GLBString = ""
    End Sub
    Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents pbTil As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Public WithEvents btnGetMedicine As OPUS.UI.General.OpusButton
    'UPGRADE_NOTE: _pbTil_3 was upgraded to __pbTil_3. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
#End Region

#Region "Variables"

#End Region

#Region "Properties"

    Public Property ID() As Integer
        Get
            ID = _ID
        End Get
        Set(ByVal Value As Integer)
            _ID = Value
        End Set
    End Property

    Public Property oKode() As Integer
        Get
            oKode = _oKode
        End Get
        Set(ByVal Value As Integer)
            _oKode = Value
        End Set
    End Property

    Public Property ExBrev() As Boolean
        Get
            ExBrev = _ExBrev
        End Get
        Set(ByVal Value As Boolean)
            _ExBrev = Value
        End Set
    End Property

    Public ReadOnly Property OKPB() As UI.General.OpusButton
        Get
            Return cmdPrint
        End Get
    End Property

#End Region

#Region "Form"

    Private Sub HenvNy_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' The recipient is cleared on every load, so Save refuses to write until one is
            ' chosen, except for code 29392.
            _TilID = 0
            SettGUI()
            ' Orthopedic findings are loaded only for a new 29392 referral, and before LoadInfo
            ' runs.
            If _ID = 0 And _oKode = 29392 Then HentOrtoFunn()
            LoadInfo() 'Sjekk vindu og funksjonalitet før form_load - slette gammelt, inndeling osv

            ' FM information is added only to new referrals and only when the country is Norway.
            If _ID = 0 Then
                If OpusGlobal.Instance.App.Country = OPUS.Main.OpusCountry.Norway Then
                    'Add FM information
                    _sfmHelper = New SfmEpicrisisHelper()
                    ' When CheckLib fails, isDirty is cleared first so the FormClosing handler
                    ' does not cancel this Close.
                    If Not _sfmHelper.CheckLib Then
                        isDirty = False
                        Me.Close()
                        Return
                    End If
                    If _oKode = 29392 Then
                        Me.AddFMInformationOrthoReferral()
                    Else
                        Me.AddFMInformationGeneralReferral()
                    End If
                End If
                ' A new referral has no ID yet, so printing stays off until the first save.
                PermissionProvider.SetState(cmdPrint, False)
                SetModified(True)
            Else
                PermissionProvider.SetState(cmdPrint, True)
                ' ulåses ved endring
                If _bAllowToChange = False Then
                    SetModified(False)
                End If
            End If
            ' Load ends with isDirty False, so closing straight after opening is neither blocked
            ' nor asks to save.
            isDirty = False
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "HenvNy, Form_Load")
            Err.Clear()
        End Try
    End Sub

    Private Sub HenvNy_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Every close is cancelled while isDirty is True, so each path that means to close clears
        ' isDirty before calling Close.
        If isDirty Then
            e.Cancel = True
        End If
    End Sub

    Private Function OkToLeave() As Boolean
        Return True
    End Function

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' isDirty is cleared only when the save succeeded.
        If Save Then isDirty = False
    End Sub

    Private Function Save() As Boolean
        Dim fSaved As Boolean = False
        Dim rs As ADODB.Recordset = Nothing
        Try
            ' Only a new referral, or one unlocked after its first save, is written; otherwise
            ' nothing is saved and False is returned.
            If _ID = 0 Or _bAllowToChange Then
                Dim fVedArv As Boolean = False
                Dim sVed As String = ""
                'Hvis Ortopediske funn og årsaker, fyller tekstboksene
                If _ID = 0 And _oKode = 29392 Then
                    fVedArv = False
                    InnhT(0).Text = "" 'startverdi, må være tom i utgangspunktet
                    For Each sItem As String In lstAarsak.CheckedItems
                        sVed = IIf(fVedArv, vbNewLine, "")
                        InnhT(0).Text = InnhT(0).Text & sVed & sItem
                        fVedArv = True
                    Next sItem
                    fVedArv = False
                    InnhT(1).Text = "" 'startverdi, må være tom i utgangspunktet
                    For Each oItem As Object In lstFunn.CheckedItems
                        sVed = IIf(fVedArv, vbNewLine, "")
                        InnhT(1).Text = InnhT(1).Text & sVed & oItem.ToString
                        fVedArv = True
                    Next oItem
                End If
                ' A recipient is required except for code 29392. Without one the user is told and
                ' nothing is written.
                If _TilID = 0 And _oKode <> 29392 Then 'Test og kastroverksjon gjennomført 20031001
                    UserMessage.ShowInformation(Me, (LoadResString(3105)))
                    Return False
                End If
                rs = New ADODB.Recordset
                If _ID = 0 Then
                    ' ID = -1 returns no rows, so this opens an empty updatable recordset just to
                    ' add the new row.
                    rs.Open("SELECT * FROM Henvisning WHERE ID = -1", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    rs.AddNew()
                    'Må skrives til slik at det funker, sier det kommer fra forskjellige tråder...
                    rs("PID").Value = GLBPID
                    'UPGRADE_WARNING: Couldn't resolve default property of object rs(BID).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    rs("BID").Value = pubWID
                    'UPGRADE_WARNING: Couldn't resolve default property of object rs(Dato).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    rs("Dato").Value = Now
                Else
                    rs.Open("SELECT * FROM Henvisning WHERE ID = " & CStr(_ID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                End If
                ' If an existing ID no longer has a row, EOF is True and Save returns False
                ' without writing.
                If Not rs.EOF Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object rs(sID).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    rs("sID").Value = _TilID
                    'UPGRADE_WARNING: Couldn't resolve default property of object rs(Innh1).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    rs("Innh1").Value = TilNull(InnhT(0).Text, "") 'Årsaak
                    'UPGRADE_WARNING: Couldn't resolve default property of object rs(Innh2).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    rs("Innh2").Value = TilNull(InnhT(1).Text, "") 'Funn lesinger
                    'UPGRADE_WARNING: Couldn't resolve default property of object rs(Innh3).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    rs("Innh3").Value = TilNull(InnhT(2).Text, "") 'Utfra opplysninger
                    If _oKode = 29392 Then
                        'UPGRADE_WARNING: Couldn't resolve default property of object rs(Innh4).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        rs("Innh4").Value = TilNull(txtSpesialister.Text, "") 'spesialist i ortho
                    End If
                    rs.Update()
                    ' GLBString gets a confirmation text with the new ID only after the first
                    ' save; later saves leave it unchanged.
                    If _ID = 0 Then
                        Select Case _oKode
                            Case 29392
                                'UPGRADE_WARNING: Couldn't resolve default property of object rs(ID).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                GLBString = LoadResString(3109) & " " & IkkeNull(rs("ID").Value) & " " & LoadResString(8246)
                            Case 29399
                                'UPGRADE_WARNING: Couldn't resolve default property of object rs(ID).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                GLBString = LoadResString(3108) & ": " & IkkeNull(rs("ID").Value) & " " & LoadResString(3103) & " " & CStr(lNavn.Text)
                            Case Else
                                'UPGRADE_WARNING: Couldn't resolve default property of object rs(ID).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                GLBString = LoadResString(3099) & IkkeNull(rs("ID").Value) & " " & LoadResString(3103) & " " & CStr(lNavn.Text)
                        End Select
                    End If
                    'UPGRADE_WARNING: Couldn't resolve default property of object rs(ID).Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    _ID = CInt(rs("ID").Value)
                    ' GLBLong carries the saved ID out of the dialog.
                    GLBLong = _ID
                    rs.Close()
                    'UPGRADE_WARNING: Couldn't resolve default property of object rs. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E9CBEFD-6EDA-4183-8D93-9C5B303CBD7C"'
                    rs = Nothing
                    ' ulåses ved endring
                    _bAllowToChange = True
                    SetModified(_bAllowToChange)

                    ' Printing needs a saved ID, so the print button is enabled only once a row
                    ' exists.
                    PermissionProvider.SetState(cmdPrint, True)
                    PermissionProvider.ApplyPermissions()

                    fSaved = True
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "HenvNy, cmdSave_Click")
            Err.Clear()
            ' A failed save returns False, so the close handler keeps the dialog open.
            fSaved = False
        Finally
            If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
                If rs.EditMode <> ADODB.EditModeEnum.adEditNone Then rs.CancelUpdate()
                rs.Close()
            End If
        End Try
        Return fSaved
    End Function

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' avslutter
        If isDirty Then
            ' Yes saves first and stays open if the save fails; No throws away the changes and
            ' closes.
            If UserMessage.ShowQuestion(Me, LoadResString(570), MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then 'Lagre først?
                If Save() Then
                    isDirty = False
                    Me.Close()
                Else
                    isDirty = True
                End If
            Else
                isDirty = False
                Me.Close()
            End If
        Else
            isDirty = False
            Me.Close()
        End If
    End Sub

    Private Sub cmdExBrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExBrev.Click
        ' Errors in this handler are skipped and execution continues on the next line.
        On Error Resume Next
        Dim frmKjOrt As New frm_KjOrtTekster
        'UPGRADE_WARNING: Couldn't resolve default property of object frmKjOrt.Kode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        frmKjOrt.Kode = 29399 'henvisning
        frmKjOrt.ShowDialog()
        ' Non-empty kjoStr is appended to the reason box on a new line, then cleared so the same
        ' text is not added twice.
        If Len(kjoStr) > 0 Then
            If InnhT(0).Text = "" Then
                InnhT(0).Text = kjoStr
            Else
                InnhT(0).Text = InnhT(0).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub

    Private Sub cmdMinusKat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMinusKat.Click
        Call MinusKat()
    End Sub

    Private Sub cmdMinusKomm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMinusKomm.Click
        Call MinusKomm()
    End Sub

    Private Sub cmdPlussKat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPlussKat.Click
        Dim frmSok As New frmTilknytt
        Dim i As Short
        Dim pID As Integer
        ' GLBLong holds the saved referral ID. It is kept here, zeroed before the dialog and
        ' restored at the end. A value above 0 after the dialog counts as a selection.
        pID = GLBLong
        GLBLong = 0
        GLBString = ""
        'UPGRADE_WARNING: Couldn't resolve default property of object frmSok.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        frmSok.Text = "Grupper"
        'UPGRADE_WARNING: Couldn't resolve default property of object frmSok.FeltNavn. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        frmSok.FeltNavn = "Gruppe"
        'UPGRADE_WARNING: Couldn't resolve default property of object frmSok.Tabell. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        frmSok.Tabell = "Pasgrupper"
        'UPGRADE_WARNING: Couldn't resolve default property of object frmSok.TabellLnk. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        frmSok.TabellLnk = "LNKPasGrupper"
        frmSok.ShowDialog()
        If GLBLong > 0 Then
            For i = 0 To frmSok.lst.Items.Count - 1
                If frmSok.lst.GetSelected(i) Then
                    ' Each selected row keeps its text and its ItemData, and removing a group
                    ' becomes possible once one is added.
                    lstGruppe.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(VB6.GetItemString(frmSok.lst, i), VB6.GetItemData(frmSok.lst, i)))
                    cmdMinusKat.Enabled = True
                End If
            Next i
        End If
        frmSok.Close()
        frmSok = Nothing
        GLBLong = pID
        GLBString = ""
    End Sub

    Private Sub cmdPlussKomm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPlussKomm.Click
        Dim kommuneCode, kommuneName As String
        Dim frm As New frmSelect With {.Text = "Hent kommune"}
        Dim id As Integer
        frm.ShowDialog()
        id = frm.SelectedID
        kommuneName = frm.SelectedName
        If id > 0 Then
            ' The chosen ID is padded to four digits, e.g. 301 becomes "0301". With no wildcard in
            ' the pattern, LIKE matches only that exact code.
            kommuneCode = VB6.Format(CStr(id), "0000")
            ' The name is looked up again by code and replaces the name returned by the dialog.
            kommuneName = CStr(sqlGet("SELECT DISTINCT Kommunenavn FROM Postadresseregister WHERE Kommunekode LIKE '" & kommuneCode & "'", True, Nothing))
            Call SettKommuneLst(id, kommuneName)
        End If
    End Sub

    ''' <summary>
    ''' Code 29392 picks the orthopedic texts, and the chosen text is added to the same box as in
    ''' cmdExBrev_Click.
    ''' </summary>
    Private Sub cmdTekster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTekster.Click
        On Error Resume Next
        Dim frmKjOrt As New frm_KjOrtTekster
        'UPGRADE_WARNING: Couldn't resolve default property of object frmKjOrt.Kode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        frmKjOrt.Kode = 29392 'Ortopediske funn og årsaker
        frmKjOrt.ShowDialog()
        If Len(kjoStr) > 0 Then
            If InnhT(0).Text = "" Then
                InnhT(0).Text = kjoStr
            Else
                InnhT(0).Text = InnhT(0).Text & vbNewLine & kjoStr
            End If
            kjoStr = ""
        End If
    End Sub

    Private Sub lstGruppe_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstGruppe.DoubleClick
        Call MinusKat()
    End Sub

    Private Sub lstKommune_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstKommune.DoubleClick
        Call MinusKomm()
    End Sub

#End Region

    Private Sub HentHenvTil()
        Dim rs As ADODB.Recordset


        ' Any error jumps to Feil, where it is shown and cleared and the recordset is closed.
        On Error GoTo Feil
        ' With no recipient chosen nothing is looked up and the address labels keep their values.
        If _TilID <= 0 Then Exit Sub
        'UPGRADE_WARNING: Couldn't resolve default property of object rs. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        rs = AdoCon.Execute("SELECT ActorType, CompanyName, City, Title, FirstName, LastName, Address1, Address2, PostalCode FROM Customer WHERE ActorID = " & _TilID)
        If Not rs.EOF Then
            Dim strCompany As String = DataKonv.IkkeNull(rs.Fields("CompanyName").Value)
            ' The separator is added only when a company name exists. Company "X", title "Dr",
            ' names "A" and "B" give "X, Dr A B"; without a company the result is "Dr A B".
            If Not String.IsNullOrWhiteSpace(strCompany) Then strCompany &= ", "
            'UPGRADE_WARNING: Couldn't resolve default property of object lNavn.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lNavn.Text = strCompany & DataKonv.IkkeNull(rs.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs.Fields("FirstName").Value) & " " & DataKonv.IkkeNull(rs.Fields("LastName").Value)
            'UPGRADE_WARNING: Couldn't resolve default property of object lAdr1.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lAdr1.Text = DataKonv.IkkeNull(rs.Fields("Address1").Value)
            'UPGRADE_WARNING: Couldn't resolve default property of object lAdr2.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lAdr2.Text = DataKonv.IkkeNull(rs.Fields("Address2").Value)
            'UPGRADE_WARNING: Couldn't resolve default property of object lPostnr.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lPostnr.Text = DataKonv.settPostNr(DataKonv.IkkeNull(rs.Fields("PostalCode").Value))
            'UPGRADE_WARNING: Couldn't resolve default property of object lPoststed.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lPoststed.Text = DataKonv.IkkeNull(rs.Fields("City").Value)
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object LoadResString(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(3098))
        End If
        rs.Close()
        'UPGRADE_WARNING: Couldn't resolve default property of object rs. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E9CBEFD-6EDA-4183-8D93-9C5B303CBD7C"'
        rs = Nothing
        Exit Sub
Feil:
        ErrMod.VisErr("HenvNy, HentHenvTil")
        Err.Clear()
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
    End Sub
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Try
            ' Only a saved referral can be printed; printing closes the dialog with OK.
            If _ID <> 0 Then
                PrintHenvisning(_ID)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "HenvNy, cmdPrint_Click")
            Err.Clear()
        End Try
    End Sub

End Class
