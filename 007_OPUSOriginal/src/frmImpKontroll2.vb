' Lets the user compare an incoming patient with existing Pasient rows that share its surname and
' first name, then register a new patient, update a chosen existing one, or skip. Match fills the
' list from a disconnected recordset and preselects a row. That selection fires the list handler,
' which shows the row's details and records its ID. The buttons close the form after setting the
' shared ImpKontroll flags, so the caller reads Imp_New, Imp_Update and ID afterwards. Load clears
' those flags and the ID each time the form loads.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmImpKontroll2
	Inherits OPUS.UI.General.frmBase
	Private Shared m_vb6FormDefInstance As frmImpKontroll2
	Private Shared m_InitializingDefInstance As Boolean
	Private m_fNew As Boolean
	Private m_fUpdate As Boolean
	Private m_ID As Integer
	''' <summary>
	''' Holds the rows found by Match. The selection handler searches it again, so it stays open
	''' until the form closes.
	''' </summary>
	Private rs As New ADODB.Recordset
	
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
		InitializeComponent()
	End Sub
	
	''' <summary>
	''' Creates the default instance lazily and recreates it once disposed. The flag tells the
	''' constructor to register the new form as the default.
	''' </summary>
	Public Shared Property DefInstance() As frmImpKontroll2
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmImpKontroll2()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmImpKontroll2)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub frmImpKontroll_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Translate()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		' A client-side cursor is what lets Match detach the recordset from the connection and
		' still move through and search it.
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		
		ImpKontroll.Imp_New = False
		ImpKontroll.Imp_Update = False
		m_ID = 0
	End Sub
	
	
	Private Sub frmImpKontroll_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		' A nonzero State means the recordset is open.
		If rs.State Then rs.Close()
		rs = Nothing
	End Sub
	
	''' <summary>
	''' Skipping closes the form with both flags still false, as Load left them.
	''' </summary>
	Private Sub NyregPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NyregPB.Click
		ImpKontroll.Imp_New = True
		Me.Close()
	End Sub
	
	Private Sub OppdatPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OppdatPB.Click
		' The item data of each list entry is the patient ID stored by Match.
		If List1.SelectedIndex >= 0 Then
			ID = VB6.GetItemData(List1, List1.SelectedIndex)
			ImpKontroll.Imp_Update = True
			Me.Close()
		Else
			OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString(5576))
		End If
	End Sub
	
	''' <summary>
	''' Returns 1 when the entered personal number equals a row's number, selecting that row and
	''' stopping. Returns -1 when some row has no conflicting number because either side is empty.
	''' Otherwise it returns 0, including when no names match. For example, entered "123" against
	''' rows "456" then "" gives 0 after the first row and -1 after the second.
	''' </summary>
	Public Function Match(ByRef rsPG As ADODB.Recordset) As Short
		Dim intCount, intEksStatus As Short
		Dim intLoop As Integer
		Dim strSQL As String
		intCount = 0
		Match = 0
		intEksStatus = 0
		' LIKE lets wildcards typed in the name fields widen the match. Doubling single quotes
		' keeps apostrophes in names from ending the SQL literal.
		strSQL = "Select * From Pasient Where Navn LIKE '" & Replace(ENavnT_0.Text, "'", "''") & "' AND Fornavn LIKE '" & Replace(FNavnT_0.Text, "'", "''") & "'"
		If rs.State Then rs.Close()
		rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
		rs.ActiveConnection = Nothing
		If Not rs.EOF Then
			Do While Not rs.EOF
				intLoop = List1.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(VB.UCase(rs.Fields("Navn").Value) & " " & VB.UCase(rs.Fields("Fornavn").Value), rs.Fields("ID").Value))
				If (Len(PersNrT_0.Text) > 0) AndAlso CStr(DataKonv.IkkeNull(rs.Fields("Persnr").Value)) = PersNrT_0.Text Then 
					intEksStatus = 1
					intCount = intLoop
					Exit Do
				ElseIf Not (((Len(PersNrT_0.Text) > 0) And (Len(CStr(DataKonv.IkkeNull(rs.Fields("Persnr").Value))) > 0)) And CStr(DataKonv.IkkeNull(rs.Fields("Persnr").Value)) <> PersNrT_0.Text) Then 
					intEksStatus = - 1
				End If
				rs.MoveNext()
			Loop 
			' Setting the index raises SelectedIndexChanged, which loads the details. Without a
			' number match, the first row is selected.
			List1.SelectedIndex = intCount
			Match = intEksStatus
		End If
		
	End Function
	
	Private Sub List1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.SelectedIndexChanged
		OppdatPB.Enabled = True
		' Find searches forward from the current row, and Match may have left that row mid-set or
		' at EOF, so rewind first.
		rs.MoveFirst()
		If Not rs.EOF Then
			rs.Find("ID = " & VB6.GetItemData(List1, List1.SelectedIndex), 0, ADODB.SearchDirectionEnum.adSearchForward)
		End If
		ID = VB6.GetItemData(List1, List1.SelectedIndex)
		If Not rs.EOF Then
			If Not IsDbNull(rs.Fields("FDato").Value) Then
				FDtoT_1.Text = VB6.Format(rs.Fields("FDato").Value, "Short Date")
			Else
				FDtoT_1.Text = ""
			End If
			PersNrT_1.Text = CStr(DataKonv.IkkeNull(rs.Fields("Persnr").Value))
			Adr1T_1.Text = CStr(DataKonv.IkkeNull(rs.Fields("Adr1").Value))
			PostNrT_1.Text = CStr(DataKonv.IkkeNull(rs.Fields("Postnr").Value))
			' The circuit and guardian fields are filled only when OpusLang is 0.
			If OpusLang = 0 Then
				SkKretsT_1.Text = CStr(DataKonv.IkkeNullTall(rs.Fields("KretsID").Value))
				ForesattT_1.Text = CStr(DataKonv.IkkeNull(rs.Fields("Foresatt1").Value))
			End If
		End If
		
	End Sub
	
	Public Property fNew() As Boolean
		Set(ByVal Value As Boolean)
			m_fNew = Value
		End Set
		Get
			fNew = m_fNew
		End Get
	End Property
	
	Public Property fUpdate() As Boolean
		Set(ByVal Value As Boolean)
			m_fUpdate = Value
		End Set
		Get
			fUpdate = m_fUpdate
		End Get
	End Property
	
	Public Property ID() As Integer
		Get
			ID = m_ID
		End Get
		Set(ByVal Value As Integer)
			m_ID = Value
		End Set
	End Property
	
	Private Sub pbHoppOver_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbHoppOver.Click
		Me.Close()
	End Sub
	Private Sub Translate()
		' A caption whose string fails to load keeps its designer text. The _0 and _1 label sets
		' reuse the same string IDs.
		On Error Resume Next
		Me.Text = LoadResString(5561)
		pbHoppOver.Text = LoadResString(5562)
		OppdatPB.Text = LoadResString(5563)
		NyregPB.Text = LoadResString(5564)
		Frame2.Text = LoadResString(5565)
		Frame3.Text = LoadResString(5566)
		Label12_1.Text = LoadResString(5567)
		Label11_1.Text = LoadResString(5568)
		Label10_1.Text = LoadResString(5569)
		Label9_1.Text = LoadResString(5570)
		Label14_1.Text = LoadResString(5571)
		Label15_1.Text = LoadResString(5572)
		Frame1.Text = LoadResString(5573)
		Label1_0.Text = LoadResString(5574)
		Label2_0.Text = LoadResString(5575)
		Label9_0.Text = LoadResString(5570)
		Label10_0.Text = LoadResString(5569)
		Label11_0.Text = LoadResString(5568)
		Label12_0.Text = LoadResString(5567)
		Label14_0.Text = LoadResString(5571)
		Label15_0.Text = LoadResString(5572)
		
	End Sub
End Class
