' Lets the user edit one row of the GlobalSettings table, chosen by typeGlobalSetting. On load, a
' client-side recordset is opened for that Kode and then disconnected. If the row is missing, a
' default row is created first. The value is shown in a text box, formatted according to the
' stored data type. On OK, the text is validated and converted, the recordset is reconnected, the
' row is updated and the recordset is closed. The shared rs recordset carries the row through
' every step.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

#Region "Imports"

#End Region
Friend Class frmGlobalSettings
	Inherits OPUS.UI.General.frmBase
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmGlobalSettings
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Creates a new form whenever none exists or the previous one has been disposed. The
	''' initializing flag is true only while that constructor runs.
	''' </summary>
	Public Shared Property DefInstance() As frmGlobalSettings
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmGlobalSettings()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmGlobalSettings)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region
#Region "Member Variables"
	''' <summary>
	''' Must be set before the form loads, because getData builds its query from it.
	''' </summary>
	Public typeGlobalSetting As MainOpus.GlobalSetting
	Dim rs As ADODB.Recordset
#End Region
#Region "Event Handlers"
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim varValue As Object
		' OKToSave fills varValue by reference. If it returns False, the form stays open and
		' nothing is saved.
		If OKToSave(varValue) Then
			SaveData(varValue)
			Me.Close()
		End If
	End Sub
	Private Sub frmGlobalSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		rs = New ADODB.Recordset
		Translate()
		getData()
	End Sub
#End Region
#Region "Methods"
	Private Sub Translate()
		' Any failure here, such as a missing resource string, leaves the designer caption
		' unchanged.
		On Error Resume Next 'Du kan ha en form laget for en tabellstyring, men der vil muligens
		'de ikke oversette alle knapper.
		'OPPRETTES BØR SKJE SENTRALT
		cmdCancel.Text = LoadResString(2) 'Avbryt
		cmdOK.Text = LoadResString(3)
	End Sub
	Private Sub getData()
		On Error GoTo ErrorHandler
		Dim varValue As Object
		Dim typeData As ADODB.DataTypeEnum
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		' Kode is compared with the enum's integer value, unquoted.
		rs.Open("SELECT Kode, SettingValue, SettingDataType FROM GlobalSettings WHERE Kode = " & CStr(typeGlobalSetting), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		'UPGRADE_ISSUE: Metoden ActiveConnection for objektet rs.ActiveConnection kunne ikke fastslås. Klikk for flere muligheter.
		rs.ActiveConnection = Nothing
		' The recordset is already disconnected here, so edits stay local until SaveData
		' reconnects it.
		If Not rs.EOF Then
			varValue = rs.Fields("SettingValue").Value
			typeData = IkkeNullTall(rs.Fields("SettingDataType"))
		Else
			'Create default value
			CreateDefaultSetting(typeGlobalSetting)
			' CreateDefaultSetting requeries rs, so EOF is checked again. Only ExcessXrayLab has a
			' default. Any other missing setting shows an empty string typed as adVarWChar.
			If Not rs.EOF Then
				varValue = rs.Fields("SettingValue").Value
				typeData = IkkeNullTall(rs.Fields("SettingDataType"))
			Else
				varValue = "" 'FieldsVaries, not correct
				typeData = ADODB.DataTypeEnum.adVarWChar 'Suggested type
			End If
		End If

		' Doubles use the "Fixed" format with two decimals, so a stored 5 is shown as 5.00.
		If typeData = ADODB.DataTypeEnum.adDouble Then
			txtSetting.Text = VB6.Format(IkkeNullTall(varValue), "Fixed")
		Else
			txtSetting.Text = IkkeNull(varValue)
		End If

		' Other settings keep the designer's caption and label text.
		Select Case typeGlobalSetting
            Case MainOpus.GlobalSetting.ExcessXrayLab
				Me.Text = LoadResString(8676)
				lblSetting.Text = LoadResString(8676)
		End Select

		Exit Sub
ErrorHandler: 
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmGlobalSetting: GetData")
	End Sub

	Private Sub CreateDefaultSetting(ByRef glbGlobalSetting As MainOpus.GlobalSetting)
		On Error GoTo ErrorHandler
		Select Case glbGlobalSetting
            Case MainOpus.GlobalSetting.ExcessXrayLab
				rs.ActiveConnection = AdoCon
				' Inserts the default as the fixed-format text 13.46. Requery then reloads the row
				' so getData can read it back.
				rs.AddNew()
				rs.Fields("Kode").Value = MainOpus.GlobalSetting.ExcessXrayLab
				rs.Fields("SettingValue").Value = VB6.Format(13.46, "Fixed")
				rs.Fields("SettingDataType").Value = ADODB.DataTypeEnum.adDouble
				rs.Update()
				rs.Requery()
				'UPGRADE_ISSUE: Metoden ActiveConnection for objektet rs.ActiveConnection kunne ikke fastslås. Klikk for flere muligheter.
				rs.ActiveConnection = Nothing
		End Select
		Exit Sub
ErrorHandler: 
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmGlobalSetting: CreateDefaultSetting")
	End Sub

	Private Sub SaveData(ByRef varValue As Object)
		On Error GoTo ErrorHandler
		' Writes to the row that getData positioned rs on.
		rs.Fields("SettingValue").Value = VB6.Format(varValue, "fixed")
		'UPGRADE_ISSUE: Metoden ActiveConnection for objektet rs.ActiveConnection kunne ikke fastslås. Klikk for flere muligheter.
		rs.ActiveConnection = AdoCon
		rs.Update()
		rs.Close()
		rs = Nothing
		Exit Sub
ErrorHandler: 
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmGlobalSetting: SaveData")
	End Sub
	Private Function OKToSave(ByRef varValue As Object) As Boolean
		On Error GoTo ErrorHandler
		' Empty text is stored as a database null instead of being converted.
		If txtSetting.Text = "" Then
			varValue = System.DBNull.Value
		Else
			varValue = txtSetting.Text
			' For double settings, non-numeric text makes CDbl raise error 13, which is handled
			' below.
			If IkkeNullTall(rs.Fields("SettingDataType")) = ADODB.DataTypeEnum.adDouble Then
				varValue = CDbl(varValue)
			End If
		End If
		OKToSave = True

		Exit Function
ErrorHandler: 
		Select Case Err.Number
			' Error 13 is a type mismatch from the conversion. It shows a resource message, and
			' the function returns its default False.
			Case 13
                UserMessage.ShowError(Me, LoadResString(8677))
			Case Else
				UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmGlobalSetting: OKToSave")
		End Select
		Err.Clear()
	End Function
#End Region
	Private Sub frmGlobalSettings_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' Cancel is copied and written back unchanged, so closing is never blocked.
		Dim Cancel As Short = eventArgs.Cancel
		'Unload this form
		On Error Resume Next
		' A nonzero State means the recordset is still open.
		If rs.State Then rs.Close()
		rs = Nothing
		eventArgs.Cancel = Cancel
	End Sub
End Class
