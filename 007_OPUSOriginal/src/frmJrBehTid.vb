Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports Rallavik.UI.General
Imports Rallavik.BusinessLogic

Friend Class frmJrBehTid
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Shared default instance handed out by DefInstance. The constructor fills it in only when it
	''' runs from the DefInstance getter or when this form is the entry point's type.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmJrBehTid
	''' <summary>
	''' True only while the DefInstance getter is constructing a new form, so the constructor stores
	''' that new object as the default instance.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean
	
	''' <summary>
	''' Stays False until Load has filled the grid. This keeps SelectionChanged events raised by
	''' dv.Rows.Add and ClearSelection from overwriting the picker and time combo.
	''' </summary>
	Private bLoaded As Boolean
	
	
	Public jrDato As Date ''[Input] Visst, lag liste fra denne datoen!Or
	Public Dato As Date ''[Output] Dato valgt!
	
	''' <summary>
	''' InsuranceSystem, Dekningstype and GrpMain must be set before the form loads. They fix the
	''' selectable year and choose which booking query HentData runs.
	''' </summary>
	Public InsuranceSystem As Norsk.OpusNInsuranceSystem = 0
	Public Dekningstype As Integer = 0
	Public GrpMain As String = ""
	
	Private Const constProv As Short = 0
	Private Const constDayOfWeek As Short = 1
	Private Const constDateTime As Short = 2
	Private Const constMinutes As Short = 3
	Private Const constTempOppgave As Short = 4
	
	
	''' <summary>
	''' Order matches the values passed to dv.Rows.Add in HentData. OppdaterFraGrid reads column
	''' index 3, which is colDateTime here.
	''' </summary>
	Private Enum Cols
		colID = 0
		colProvider = 1
		colWeekDay = 2
		colDateTime = 3
		colMinutes = 4
		colTask = 5
	End Enum
	
	Public Sub New()
		MyBase.New()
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
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	
	Public Shared Property DefInstance() As frmJrBehTid
		Get
			' A fresh form is built when none exists or the previous one was disposed after Close,
			' so callers always get a usable form.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmJrBehTid
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmJrBehTid)
			m_vb6FormDefInstance = Value
		End Set
	End Property


	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' MainOpus.GLBDate is the result channel back to the caller. The OLE zero date means
		' cancelled, FromOADate(-1) means delete, and any other value is the chosen date and time.
		MainOpus.GLBDate = Date.FromOADate(0)
		Me.Close()
	End Sub
	
	
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		MainOpus.GLBDate = Date.FromOADate(-1)
		Me.Close()
	End Sub
	
	
	Private Sub cmdGet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGet.Click
		Dim CheckDato As Date
		If Not IsDate(cboBehTime.Text) Then
            OPUS.UI.General.UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(9427))
			Exit Sub
		End If
		' The picker's date text and the normalised time text are joined and re-parsed; for
		' example, a picked day plus "14:35" gives that day at 14:35. If the joined text does not
		' parse, only the picker value is returned.
		If Date.TryParse(CStr(Me.dtpBehDato.Value) & " " & CStr(CDate(cboBehTime.Text)), CheckDato) Then
			MainOpus.GLBDate = CheckDato
		Else
			MainOpus.GLBDate = Me.dtpBehDato.Value
		End If
		Me.Close()
	End Sub
	
	
	Private Sub cmdIdag_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIdag.Click
		Me.dtpBehDato.Value = Today
		MainOpus.FillcboTime(cboBehTime, 5, Now)
	End Sub
	
	Private Sub frmJrBehTid_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ERROR_Renamed
		
		Dim StartDato As Date
		
        modControl.FormatMSDate(Me.dtpBehDato)

		If UpgradeSupport.GLBPID > 0 Then
			bLoaded = False
			'''
			''' Sjekk status i OP.
			'''
			Call Translate_()
			
			' GLBDate also serves as input. Zero means no earlier choice, so the list starts from
			' now. Otherwise the result of Norsk.SisteTime is kept only if it falls on the same
			' calendar day as GLBDate; if not, GLBDate itself is used.
			If (MainOpus.GLBDate = Date.FromOADate(0)) Then
				StartDato = Now
			Else
				StartDato = Norsk.SisteTime(UpgradeSupport.GLBPID, CDate(MainOpus.GLBDate))
				If DateDiff(Microsoft.VisualBasic.DateInterval.Day, StartDato, CDate(MainOpus.GLBDate)) <> 0 Then
					StartDato = MainOpus.GLBDate
				End If
			End If
			
			''MaxDate settes etter hvilket datovalget som sendes inn. Hvis man itererer mellom to datoer OG
			'''valgt dato er FØR alle dager i ITERERT liste, vil hele datolisten bli gul i kalenderen.
			If jrDato > Date.FromOADate(0) Then
				Me.dtpBehDato.MaxDate = CDate(VB6.Format(jrDato, "yyyy-mm-dd"))
			Else
				Me.dtpBehDato.MaxDate = CDate(VB6.Format(StartDato, "yyyy-mm-dd"))
			End If
			
			Dim LYear As Integer
			
			LYear = Norsk.GetNOInsuranceListYear(InsuranceSystem)
			
			' StartDato is clamped into the insurance list year. IS2007 caps it at the end of
			' 2007, while later systems pull it into LYear from either side.
			Select Case InsuranceSystem
				Case Norsk.OpusNInsuranceSystem.IS2007
					If (StartDato > CDate("31.12.2007")) Then
						StartDato = CDate("31.12.2007")
					End If
				Case Is >= Norsk.OpusNInsuranceSystem.IS200801
					If (StartDato < CDate("01.01." & LYear)) Then
						StartDato = CDate("01.01." & LYear)
					ElseIf StartDato > CDate("31.12." & LYear) Then
						StartDato = CDate("31.12." & LYear)
					End If
			End Select
			
			' The range is widened first because DateTimePicker throws when Value is set outside
			' MinDate..MaxDate. Narrowing it before moving Value could fail.
			Me.dtpBehDato.MinDate = New DateTime(1994, 1, 1)
			Me.dtpBehDato.MaxDate = New DateTime(2050, 12, 31, 23, 59, 59)
			
			Select Case InsuranceSystem
				Case Norsk.OpusNInsuranceSystem.IS2007
					If (Now < CDate("01.01.2008")) Then
						Me.dtpBehDato.Value = Now
					Else
						Me.dtpBehDato.Value = CDate("31.12.2007")
					End If
					
					Me.dtpBehDato.MinDate = New DateTime(1994, 1, 1)
					Me.dtpBehDato.MaxDate = New DateTime(2007, 12, 31, 23, 59, 59)
				Case Is >= Norsk.OpusNInsuranceSystem.IS200801
					If (Now < CDate("01.01." & LYear)) Then
						Me.dtpBehDato.Value = CDate("01.01." & LYear)
					ElseIf Now > CDate("31.12." & LYear) Then
						Me.dtpBehDato.Value = CDate("31.12." & LYear)
					Else
						Me.dtpBehDato.Value = Now
					End If
					
					Me.dtpBehDato.MinDate = New DateTime(LYear, 1, 1)
					Me.dtpBehDato.MaxDate = New DateTime(LYear, 12, 31, 23, 59, 59)
			End Select
			
			' The Today button is enabled only when now lies inside the range set just above. If
			' now falls inside LYear, MaxDate is then cut to the end of today so later days cannot
			' be picked.
			If InsuranceSystem > 0 Then
				If Now >= Me.dtpBehDato.MinDate And Now <= Me.dtpBehDato.MaxDate Then
					cmdIdag.Enabled = True
				Else
					cmdIdag.Enabled = False
				End If
				Me.dtpBehDato.MinDate = New DateTime(LYear, 1, 1)
				Me.dtpBehDato.MaxDate = New DateTime(LYear, 12, 31, 23, 59, 59)
				If Now < New DateTime(LYear, 1, 1) Then
					Me.dtpBehDato.Value = New DateTime(LYear, 1, 1)
				ElseIf Now > New DateTime(LYear, 12, 31) Then 
					Me.dtpBehDato.Value = New DateTime(LYear, 12, 31)
				Else
					Me.dtpBehDato.Value = Now
					Me.dtpBehDato.MaxDate = New DateTime(LYear, Now.Month, Now.Day, 23, 59, 59)
				End If
			End If
			
			' StartDato may not pass the final MaxDate. The picker receives only its date part at
			' midnight, which stays inside MinDate's first midnight.
			If StartDato > Me.dtpBehDato.MaxDate Then
				StartDato = Me.dtpBehDato.MaxDate
			End If
			Me.dtpBehDato.Value = New DateTime(StartDato.Year, StartDato.Month, StartDato.Day)
			MainOpus.FillcboTime(cboBehTime, 5, Now)
			
			Call HentData(StartDato)
			
			Application.DoEvents()
			bLoaded = True
		Else
            OPUS.UI.General.UserMessage.ShowError(Me, UpgradeSupport.LoadResString(767))
			Me.Close()
		End If
		Exit Sub
		
' Any error in loading is reported and cleared. The form remains open with whatever was filled
' before the failure.
ERROR_Renamed: 
		Call ErrMod.VisErr("Timeavt, Form_Load")
		Err.Clear()
	End Sub
	
	''' <summary>
	''' Refills dv with the patient's bookings from the start of iYear, newest first. Deleted rows
	''' and statuses 2 to 5 are left out. MaxDate is passed ByRef and capped at the picker's
	''' MaxDate.
	''' </summary>
	Private Sub HentData(ByRef MaxDate As Date)
		Dim DSTime As New Recordset
		Dim SQLStr As String
		Dim strTime As String
		Dim lProv As Integer
		Dim iYear As Integer
		
		Dim inc As Integer
		
		'Sjekk bookingtype... Allokasjon === ikke sjekk enkeltansatt
		iYear = CInt(Mid(CStr(InsuranceSystem), 1, 4))
		If (MaxDate > Me.dtpBehDato.MaxDate) Then
			MaxDate = Me.dtpBehDato.MaxDate
		End If
		
		' For 202001 and later, with a coverage type and group "U", every booking before tomorrow
		' is included, meaning the rest of today as well. Otherwise the list stops at the current
		' moment.
		If InsuranceSystem >= 202001 And Dekningstype > 0 And GrpMain = "U" Then
			SQLStr = "SELECT * FROM Booking" & " WHERE Actor_ID = " & CStr(UpgradeSupport.GLBPID) & " " & " AND Start < '" & Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, Today), "yyyy-MM-dd") & "'" & " AND Start >= CONVERT(DATETIME, '" & iYear & "-01-01 00:00:00', 102) AND DeletedDate IS NULL AND NOT Status IN(2,3,4,5) ORDER BY Start DESC"
		Else 
			SQLStr = "SELECT * FROM Booking" & " WHERE Actor_ID = " & CStr(UpgradeSupport.GLBPID) & " " & " AND (" & "Start" & " " & "<=" & " " & "CONVERT(DATETIME, '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "', 102)" & " " & "AND" & " " & "Start" & " " & ">=" & " " & "CONVERT(DATETIME, '" & iYear & "-01-01 00:00:00', 102)" & ") AND (" & "DeletedDate" & " IS NULL" & ") AND NOT Status IN(2,3,4,5)" & " " & "ORDER BY " & "Start" & " " & "DESC"
		End If
		
		DSTime.Open(SQLStr, UpgradeSupport.adoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
		Try
		
		inc = 0
		' The grid is cleared first so a reload does not duplicate rows.
		dv.Rows.Clear()
		
		Do While Not DSTime.EOF
			Dim cBookingid As Long = 0
			Dim cProvider As String = ""
			Dim cWeekDay As String = ""
			Dim cDateTime As String = ""
			Dim cMinutes As String = ""
			Dim cTask As String = ""
			
			cBookingid = DataKonv.IkkeNullTall(DSTime.Fields("BookingID").Value)
			
			lProv = DataKonv.IkkeNullTall(DSTime.Fields("RespEmployee_ID").Value)
			
			strTime = OPUS.Global.OpusGlobal.Instance.DSControlFiller.GetEmployeeNoByActorID(lProv)
			
			' Right pads and also truncates. With three digits, "7" becomes "007" and "1234"
			' becomes "234"; the two-digit branch turns "7" into "07".
			If GlbSuperBin Then
				cProvider = strTime
			ElseIf GlbUserBin Then 
				cProvider = Strings.Right("000" & strTime, 3)
			Else
				cProvider = Strings.Right("00" & strTime, 2)
			End If
			
			
			strTime = DataKonv.IkkeNull(DSTime.Fields("Start").Value)
			' Weekday and formatted date stay empty when Start is not a date. That leaves column 3
			' blank for such rows.
			If IsDate(strTime) Then
				cWeekDay = UkedagNorsk(DSTime.Fields("Start").Value)
				If UpgradeSupport.OpusLang = 1 Then
					strTime = VB6.Format(strTime, "yy-mm-dd hh:nn")
				Else
					strTime = VB6.Format(strTime, "dd.mm.yy hh:nn")
				End If
				cDateTime = strTime
			End If
			
			' A duration in minutes, padded or cut to five characters; for example, 10:00 to 10:45
			' gives "45" followed by three spaces.
			strTime = DateDiff(Microsoft.VisualBasic.DateInterval.Minute, CDate(DSTime.Fields("Start").Value), CDate(DSTime.Fields("End").Value), FirstDayOfWeek.Monday)
			
			cMinutes = Strings.Left(strTime & Space(5), 5)
			
			cTask = DataKonv.IkkeNull(DSTime.Fields("Description").Value)
			
			' The stored description is decrypted with the login's database password as the key
			' before it is shown.
			cTask = OPUS.BusinessLogic.Helpers.XORCrypt.Decrypt(DSTime.Fields("Description").Value, OPUS.Global.OpusGlobal.Instance.LoginInfo.DbPassword)
			dv.Rows.Add(cBookingid, cProvider, cWeekDay, cDateTime, cMinutes, cTask)
			
			DSTime.MoveNext()
			inc = inc + 1
		Loop 
		' No row is left selected, so nothing is copied to the picker until the user picks a row.
		dv.ClearSelection()
		Finally
			DSTime.Close()
			DSTime = Nothing
		End Try
	End Sub
	
	Private Sub Translate_()
		
		' A missing resource string skips only that caption and leaves the rest of the translation
		' running.
		On Error Resume Next
		
		'Behandlingstidspunkt
        Me.Text = UpgradeSupport.LoadResString(9428)
		
		'Avbryt
        Me.cmdCancel.Text = UpgradeSupport.LoadResString(2)
		'OK
        Me.cmdGet.Text = UpgradeSupport.LoadResString(3)
		'Idag
        Me.cmdIdag.Text = UpgradeSupport.LoadResString(9426)
		
		'Timeavtaler
        Me.Frame1.Text = UpgradeSupport.LoadResString(9429)
	End Sub
	
	Private Sub OppdaterFraGrid()
		If bLoaded Then
			' Column 3 holds the text formatted in HentData. Its date part goes to the picker, and
			' the full value seeds the time combo.
			Me.dtpBehDato.Value = CDate(VB6.Format(dv.Item(3, dv.CurrentRow.Index).Value.ToString, "yyyy-mm-dd"))
			MainOpus.FillcboTime(Me.cboBehTime, 5, CDate(dv.Item(3, dv.CurrentRow.Index).Value.ToString))
		End If
	End Sub
	
	Private Sub dv_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dv.SelectionChanged
		Call OppdaterFraGrid()
	End Sub
End Class
