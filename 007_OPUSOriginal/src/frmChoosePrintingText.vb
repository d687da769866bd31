' Shows a dialog for choosing and editing one header and one footer report text from the
' rptTekster table. Load queries two recordsets, fills one list per recordset and selects the
' first item in each. Each selection finds the matching row and puts its text in a text box and in
' kjoStr or kjoStr2. Each text edit is written back to the current row at once. Closing the form
' closes both recordsets, so the form must be loaded before it closes.
Option Strict Off
Option Explicit On
Imports ADODB
Imports OPUS.Global
Imports OPUS.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmChoosePrintingText
    Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' Holds the shared default instance that DefInstance returns, built lazily and rebuilt after
    ''' disposal.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmChoosePrintingText
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Kept open for the form's lifetime so that selections can find rows and edits can update
    ''' them.
    ''' </summary>
    Private rsHead As ADODB.Recordset
    Private rsBottom As ADODB.Recordset
    Public Sub New()
        MyBase.New()
        ' The new form registers itself as the default only while DefInstance is building it, or
        ' when its type declares the assembly's entry point; failures of that reflection check are
        ' ignored.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub
    Public Shared Property DefInstance() As frmChoosePrintingText
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmChoosePrintingText()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmChoosePrintingText)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
    Private Sub frmChoosePrintingText_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strHead As String
        Dim strBottom As String
        Dim blnDefault As Boolean
        blnDefault = False
        ' Runs before either query, so the lists reflect whatever it changes in rptTekster.
        Call Update_rptTekster(blnDefault, 0)
        ' Hent kun prosjektspesielle tekster.
        If (objWkr.UseCompanySpecificReportTexts) OrElse ((OpusGlobal.Instance().App.MinorType = MinorApplicationType.OPUSTannhelsekontor) AndAlso (OpusLang = 0)) Then
            strHead = "SELECT * FROM rptTekster WHERE Type IN(200, 204) AND RID=" & pubCID & " ORDER BY Type"
            strBottom = "SELECT * FROM rptTekster WHERE Type IN(201, 205) AND RID=" & pubCID & " ORDER BY Type"
        Else
            strHead = "SELECT * FROM rptTekster WHERE Type IN(200, 204) AND RID = 0 ORDER BY Type"
            strBottom = "SELECT * FROM  rptTekster WHERE Type IN( 201, 205) AND RID = 0 ORDER BY Type"
        End If
        rsHead = New ADODB.Recordset
        ' A static cursor with optimistic locking allows the later Find, MoveFirst and Update
        ' calls on this recordset.
        rsHead.Open(strHead, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        lstHead.Items.Clear()
        If Not rsHead.EOF Then
            Do While Not rsHead.EOF
                ' Each list item keeps the row ID as its item data, which the selection handlers
                ' use to find the row again.
                lstHead.Items.Add(New VB6.ListBoxItem(IkkeNull(rsHead.Fields("Overskrift").Value), CInt(IkkeNull(rsHead.Fields("ID").Value))))
                rsHead.MoveNext()
            Loop
        End If

        rsBottom = New ADODB.Recordset
        rsBottom.Open(strBottom, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        lstBottom.Items.Clear()
        If Not rsBottom.EOF Then
            Do While Not rsBottom.EOF
                lstBottom.Items.Add(New VB6.ListBoxItem(IkkeNull(rsBottom.Fields("Overskrift").Value), CInt(IkkeNullTall(rsBottom.Fields("ID").Value))))
                rsBottom.MoveNext()
            Loop
        End If

        ' Selecting index 0 needs each query to return at least one row, and it fires the
        ' selection handlers that fill both text boxes.
        lstHead.SetSelected(0, True)
        lstBottom.SetSelected(0, True)
    End Sub
    Private Sub frmChoosePrintingText_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        rsHead.Close()
        rsBottom.Close()
    End Sub
    Private Sub lstBottom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstBottom.SelectedIndexChanged
        If lstBottom.Items.Count > 0 Then
            ' Find searches forward from the current row, so the cursor is moved to the first row
            ' so that the whole recordset is searched.
            rsBottom.MoveFirst()
            rsBottom.Find("ID = " & VB6.GetItemData(lstBottom, lstBottom.SelectedIndex))
            ' Setting the text fires txtBottom_TextChanged, which writes the same value back to
            ' the row just found.
            Me.txtBottom.Text = IkkeNull(rsBottom.Fields("Tekst").Value)
            kjoStr2 = IkkeNull(rsBottom.Fields("Tekst").Value)
        End If
    End Sub
    Private Sub lstHead_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstHead.SelectedIndexChanged
        If lstHead.Items.Count > 0 Then
            rsHead.MoveFirst()
            rsHead.Find("ID = " & VB6.GetItemData(lstHead, lstHead.SelectedIndex))
            Me.txtHead.Text = IkkeNull(rsHead.Fields("Tekst").Value)
            kjoStr = IkkeNull(rsHead.Fields("Tekst").Value)
        End If
    End Sub
    ''' <summary>
    ''' Both list labels share one resource string and both text labels share another, each with a
    ''' colon appended.
    ''' </summary>
    Private Sub Translate()
        ' Finn alle resourcestringer som har med denne forms å gjøre.
        ' og sett inn riktig tekst
        Me.Text = LoadResString(6341)
        Me.fraHead.Text = LoadResString(6342)
        Me.fraBottom.Text = LoadResString(6343)
        Me.lblLstHead.Text = LoadResString(6344) & ":"
        Me.lblLstBottom.Text = LoadResString(6344) & ":"
        Me.lblTextHead.Text = LoadResString(6345) & ":"
        Me.lblTextBottom.Text = LoadResString(6345) & ":"
        Me.cmdOK.Text = LoadResString(3)
    End Sub
    Private Sub txtBottom_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBottom.TextChanged
        ' Every keystroke updates the current row right away, so closing through cmdOK needs no
        ' separate save.
        rsBottom.Fields("Tekst").Value = txtBottom.Text
        rsBottom.Update()
    End Sub
    Private Sub txtHead_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHead.TextChanged
        rsHead.Fields("Tekst").Value = txtHead.Text
        rsHead.Update()
    End Sub
End Class
