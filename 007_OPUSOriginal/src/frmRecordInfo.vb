' Shows details of the current journal row held in objJr.rs in a small dialog: its text, a
' finished flag, an amount, a dental lab amount and a checkbox. The checkbox's visibility and
' caption depend on the row's code. On load, Translate first sets the captions from resource
' strings. Then getData looks up the row's Kode and CodeY in the Journal table by ID, fills the
' text and flag, and calls ShowAmount and ShowDentalLab. A shared default instance gives
' form-level access, and OK just closes the dialog.
Option Strict Off
Option Explicit On

Imports ADODB
Friend Class frmRecordInfo
	Inherits OPUS.UI.General.frmBase

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		' The first instance becomes the shared default only while DefInstance is creating it, or
		' when this form is the program's entry type. Errors in that check are swallowed.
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

#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmRecordInfo
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmRecordInfo
		Get
			' A disposed default is replaced by a new one, and the flag makes the constructor
			' register that new one as the default.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmRecordInfo()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmRecordInfo)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub
	
	Private Sub frmRecordInfo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		' Translate must run before getData, so that the caption getData sets for code 24001
		' replaces the general one set here.
		Translate()
		getData()
	End Sub
	
	Private Sub getData()
		Dim rs_temp As Recordset
		Dim cmd_temp As Command
		
		rs_temp = New Recordset
		cmd_temp = New Command
		cmd_temp.ActiveConnection = AdoCon
		cmd_temp.CommandText = "Select ID,Kode,CodeY From Journal Where ID=?"
		' The ID comes from the current row of objJr.rs, but Kode and CodeY are read fresh from
		' the database.
		cmd_temp.Parameters.Append(cmd_temp.CreateParameter("ID", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, DataKonv.IkkeNull(objJr.rs.Fields("ID").Value)))
		rs_temp.Open(cmd_temp, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
		
		' With no matching row, the checkbox keeps whatever visibility it already had.
		If rs_temp.EOF = False Then
			' Codes 11000 through 11006, and also 25000, show the checkbox only when CodeY is 1.
			' For example, Kode 11003 with CodeY 0 hides it. Code 24001 always shows it, with its
			' own caption.
			If BNum(rs_temp.Fields("Kode").Value) >= 11000 And BNum(rs_temp.Fields("Kode").Value) <= 11006 Then
				If BNum(rs_temp.Fields("CodeY").Value) = 1 Then
					Me.chkObs.Visible = True
				Else
					Me.chkObs.Visible = False
				End If
			ElseIf BNum(rs_temp.Fields("Kode").Value) = 25000 Then 
				If BNum(rs_temp.Fields("CodeY").Value) = 1 Then
					Me.chkObs.Visible = True
				Else
					Me.chkObs.Visible = False
				End If
			ElseIf BNum(rs_temp.Fields("Kode").Value) = 24001 Then 
				Me.chkObs.Text = LoadResString(3271)
				Me.chkObs.Visible = True
			Else
				Me.chkObs.Visible = False
			End If
		End If
		rs_temp.Close()

		Me.txtRecordText.Text = DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value)
		Me.chkJournalFinished.Checked = DataKonv.IkkeNullBool(objJr.rs.Fields("JournalFinished").Value)
		
		ShowAmount()
		ShowDentalLab()
	End Sub
	
	Private Sub ShowAmount()
		
		' A null amount column leaves this zero showing.
		txtAmount.Text = "0" 
		
		Select Case OpusLang
			
			' For language 1, Fordeling picks the column: "B" uses AHon, "P" uses AHon when AID is
			' positive and Hon otherwise, and any other value uses Hon. For example, "P" with AID
			' 0 shows Hon.
			Case 1
				Select Case DataKonv.IkkeNull(objJr.rs.Fields("Fordeling").Value)
					
					Case "B"
						If Not IsDBNull(objJr.rs.Fields("AHon").Value) Then txtAmount.Text = CStr(objJr.rs.Fields("AHon").Value)
						
					Case "P"
						If DataKonv.IkkeNullTall(objJr.rs.Fields("AID").Value) > 0 Then
							If Not IsDBNull(objJr.rs.Fields("AHon").Value) Then txtAmount.Text = CStr(objJr.rs.Fields("AHon").Value)
						Else
							If Not IsDBNull(objJr.rs.Fields("Hon").Value) Then txtAmount.Text = CStr(objJr.rs.Fields("Hon").Value)
						End If
						
					Case Else
						If Not IsDBNull(objJr.rs.Fields("Hon").Value) Then txtAmount.Text = CStr(objJr.rs.Fields("Hon").Value)
						
				End Select
				
			Case Else
				
				If Not IsDBNull(objJr.rs.Fields("Hon").Value) Then txtAmount.Text = CStr(objJr.rs.Fields("Hon").Value)
				
		End Select
		
	End Sub
	
	Private Sub ShowDentalLab()
        
		txtDentalLabAmount.Text = "0"
		
		Select Case OpusLang
			
			Case 0, 1, 4
				Select Case DataKonv.IkkeNullTall(objJr.rs.Fields("kode").Value)
					' The listed codes do nothing here, so the lab fields keep their current
					' visibility. Every other code shows them with TechnicanAmount.
					Case 25500, 25500, 27500
					Case Else
						lblDentalLabAmount.Visible = True
						txtDentalLabAmount.Visible = True
                        txtDentalLabAmount.Text = DataKonv.IkkeNullTall(objJr.rs.Fields("TechnicanAmount").Value)
				End Select
				' A Takst of "T" hides the lab fields whatever the code is.
				If DataKonv.IkkeNull(objJr.rs.Fields("Takst").Value) = "T" Then
					lblDentalLabAmount.Visible = False
					txtDentalLabAmount.Visible = False
				End If
				
		End Select
	End Sub
	
	Private Sub Translate()
		
		' A caption whose resource fails to load stays unchanged, and loading carries on.
		On Error Resume Next
		
		Me.Text = LoadResString(9101)
		Me.lblRecordText.Text = LoadResString(9102)
		Me.lblAmount.Text = LoadResString(3012)
		Me.lblDentalLabAmount.Text = LoadResString(9103)
		Me.cmdOK.Text = LoadResString(3)
		Me.chkObs.Text = LoadResString(9477)
		Me.chkJournalFinished.Text = LoadResString("JournalFinished")
		
	End Sub
End Class
