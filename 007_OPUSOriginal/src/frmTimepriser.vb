' A form for keeping the hourly price rows of the "Pris" table: it lists them, shows the selected
' row in editing fields, and saves, adds, deletes or prints them. One form-level ADODB recordset,
' rs, is opened by SettListe and shared by the selection, save, delete and print handlers.
' SettListe closes and reopens it after every save or delete, so the list always matches the
' table. The NyReg flag, set by the New button and cleared on save or selection, decides whether
' Lagre appends a row or overwrites the current one.
Option Strict Off
Option Explicit On
Imports System.drawing.printing
Imports System.ComponentModel

Friend Class frmTimepriser
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' The new form becomes the shared default instance only when DefInstance is creating it (the
	''' flag is set) or when this form's type declares the program's entry point.
	''' </summary>
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	
	Private Shared m_vb6FormDefInstance As frmTimepriser
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Creates a new form whenever none exists or the previous one was disposed; the flag set
	''' around the New call lets the constructor register it.
	''' </summary>
	Public Shared Property DefInstance() As frmTimepriser
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmTimepriser()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmTimepriser)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	''' <summary>
	''' Its current row is the one shown in the fields and the one Lagre updates or Delete removes.
	''' </summary>
	Dim rs As New ADODB.Recordset
	
	''' <summary>
	''' True from the New button until a save or a selection, so that Lagre calls AddNew instead of
	''' editing the current row.
	''' </summary>
	Dim NyReg As Boolean
	
	Dim Dirty As Boolean
	
	Private Sub frmTimepriser_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = LoadResString(5711) 'Timepriser

		btnPanel.Cancel_Button.Text = LoadResString(4)
		
		btnPanel.ToolTip.SetToolTip(btnPanel.Print_Button, LoadResString(6))
		btnPanel.ToolTip.SetToolTip(btnPanel.Cancel_Button, LoadResString(4))
		btnPanel.ToolTip.SetToolTip(btnPanel.New_Button, LoadResString(14))
		btnPanel.ToolTip.SetToolTip(btnPanel.Delete_Button, LoadResString(15))
		btnPanel.ToolTip.SetToolTip(btnPanel.Save_Button, LoadResString(42))
        lbl(2).Text = LoadResString(5721)
		lbl(1).Text = LoadResString(5712)
		lbl(0).Text = LoadResString(5713)
		
		FillCboProvider(BehCbo, 0, 0, False, True, True, 0)
		
		Call SettListe()
	End Sub
	
	Private Sub frmTimepriser_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' The flag is copied and written back unchanged, so closing is not cancelled here.
		Dim Cancel As Short = eventArgs.Cancel
		If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
			rs.Close()
		End If
		rs = Nothing
		eventArgs.Cancel = Cancel
	End Sub

    Private Sub SettListe()
        lst.Items.Clear()

        BlankFelter()

        If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
            rs.Close()
        End If
        rs = New ADODB.Recordset()

        ' A static cursor with optimistic locking allows the MoveFirst, Find, AddNew, Update and
        ' Delete calls made elsewhere on rs.
        rs.Open("Pris", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)


        If Not rs.EOF Then

            While Not rs.EOF

                ' Tekst is padded with spaces to 50 characters, then followed by the currency
                ' string and Timepris; e.g. a 12-character Tekst gets 38 spaces. The item data
                ' holds ID for the later Find.
                lst.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(CStr(rs.Fields("Tekst").Value & Space(50 - Len(rs.Fields("Tekst").Value)) & " " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & CStr(rs.Fields("Timepris").Value)), CInt(rs.Fields("ID").Value)))

                rs.MoveNext()
            End While


            If lst.Items.Count > 0 Then
                ' Setting the index raises SelectedIndexChanged, which moves rs to the first row
                ' and loads it into the fields.
                lst.SelectedIndex = 0
            End If
        Else
            ' Må her slette. Hvis ikke forsvinner knapp
            btnPanel.Delete_Button.Enabled = True
        End If


    End Sub
    Private Sub Lagre()
        ' Checks run in order: non-empty text, numeric amount, amount above zero. Each failure
        ' shows its own warning and leaves rs untouched; e.g. "0" passes IsNumeric but is rejected
        ' by the next check.
        If txtTekst.Text <> "" Then
            If IsNumeric(tBel.Text) Then
                If CDbl(tBel.Text) > 0 Then
                    ' EOF means there is no current row, for example when the table is empty, so a
                    ' new row is added instead.
                    If NyReg Or rs.EOF Then
                        rs.AddNew()
                    End If

                    rs.Fields("Tekst").Value = txtTekst.Text
                    rs.Fields("BID").Value = BehCbo.SelectedValue
                    rs.Fields("Timepris").Value = CDbl(tBel.Text)

                    rs.Update()
                    Dirty = False
                    NyReg = False

                    ' Reloading reopens rs and reselects the first item.
                    SettListe()
                Else
                    Call UserMessage.ShowWarning(Me, LoadResString(5714))
                End If
            Else
                Call UserMessage.ShowWarning(Me, LoadResString(5715))
            End If
        Else
            Call UserMessage.ShowWarning(Me, LoadResString(5716))
        End If
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst.SelectedIndexChanged
        ' The index is -1 while the list is being cleared.
        If lst.SelectedIndex < 0 Then Exit Sub
        ' Find searches forward from the current row, so it starts from the first one; an empty
        ' recordset (both BOF and EOF) is skipped.
        If Not (rs.EOF And rs.BOF) Then
            rs.MoveFirst()
            rs.Find("ID=" & CStr(Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(lst, lst.SelectedIndex)))
        End If
        ' EOF after Find means no row has the selected ID.
        If Not rs.EOF Then
            NyReg = False
            BehCbo.SelectedValue = IkkeNullTall(rs.Fields("BID").Value)
            If Not IsDBNull(rs.Fields("Tekst").Value) Then
                txtTekst.Text = rs.Fields("Tekst").Value
            End If
            tBel.Text = rs.Fields("Timepris").Value
        Else
            Call UserMessage.ShowError(LoadResString(5717))
        End If


    End Sub

    ''' <summary>
    ''' Prepares the fields for a new entry, with an empty text, an amount of "0" and the combo
    ''' refilled and set to pubWID.
    ''' </summary>
    Private Sub BlankFelter()
        txtTekst.Text = ""
        tBel.Text = "0"
        FillCboProvider(BehCbo, 0, 0, False, True, True, 0)
        BehCbo.SelectedValue = pubWID
    End Sub

	Private Sub tBel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tBel.Enter
        Call selText(tBel)
    End Sub
	
	Private Sub btnPanel_DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel.DeleteButton_Click
		' Only an existing current row can be deleted; a pending new entry gets a warning instead.
		If Not rs.EOF And Not NyReg Then
			If UserMessage.ShowWarningQuestion(Me, LoadResString(5719)) = DialogResult.Yes Then
				rs.Delete()
				Dirty = False
				Call SettListe()
			End If
		Else
			Call UserMessage.ShowWarning(Me, LoadResString(5720))
		End If
	End Sub
	
	Private Sub btnPanel_NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel.NewButton_Click
		NyReg = True
		Call BlankFelter()
		txtTekst.Focus()
	End Sub
    Private Sub btnPanel_PrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel.PrintButton_Click
        Dim opg As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()
        Dim frmText As String = Me.Text
        Dim Report As New OPUS.Original.rptTimePriser(frmText)
        ' The report is bound to the same recordset the list was filled from.
        Report.DataSource = rs
        UI.General.PrintUI.PrintReport(Report, UI.General.PrintType.PrintLandscape)


    End Sub


    Private Sub btnPanel_SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel.SaveButton_Click
        Call Lagre()
    End Sub

    Private Sub btnPanel_CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPanel.CancelButton_Click
        Me.Close()
    End Sub
End Class
