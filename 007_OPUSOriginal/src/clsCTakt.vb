' Wraps one CTakt.BCTakt component that is created lazily. Every public method first checks
' isStarted and, on first use, builds the component with the shared ADO connection string and
' program language before forwarding its own call. So initialisation happens once per clsCTakt
' instance, whichever method runs first. The component's UpdateJournal event refreshes the dental
' forms, and its CloseCtakt event drops the reference.
Option Strict Off
Option Explicit On
Imports OPUS.Global
Imports OPUS.UI.General
Imports ADODB
Friend Class clsCTakt
	
	Dim WithEvents oCTakt As CTakt.BCTakt
	''' <summary>
	''' True once oCTakt has been created and InitCTakt has run; each public method tests it before
	''' touching oCTakt.
	''' </summary>
	Dim isStarted As Boolean
	
	''' <summary>
	''' Returns True only when the component's OKToSend approves the FHP id; the error code and
	''' message are handed to it as given.
	''' </summary>
	Function OKToSend(ByVal FHPid As Integer, ByVal ErrCode As Short, ByVal ErrMsg As String) As Boolean
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			isStarted = True
		End If
		
		If oCTakt.OKToSend(FHPid, ErrCode, ErrMsg) Then
			ErrCode = 0
			ErrMsg = ""
			OKToSend = True
		Else
			OKToSend = False
		End If
		
	End Function
	
	''' <summary>
	''' Refreshes the dental forms through the global instance whenever the component raises
	''' UpdateJournal.
	''' </summary>
	Public Sub oCTakt_UpdateJournal() Handles oCTakt.UpdateJournal
		OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)
	End Sub
	
	''' <summary>
	''' Releases this class's reference to the component when it raises CloseCtakt.
	''' </summary>
	Private Sub oCTakt_CloseCtakt() Handles oCTakt.CloseCtakt
		oCTakt = Nothing
	End Sub
	
	''' <summary>
	''' The Open methods share the same startup check and differ only in the component call made
	''' afterwards; here PID, BID, RID and FHPid pass straight through.
	''' </summary>
	Public Sub OpenCTaktWithNewFHP(ByVal PID As Integer, ByVal BID As Integer, ByVal RID As Integer, ByVal FHPid As Integer)
		If Not isStarted Then
			
			
			
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		oCTakt.OpenWithNewFHP(PID, BID, RID, FHPid)
	End Sub
	
	Public Sub OpenCTakt()
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		oCTakt.OpenCTakt()
	End Sub
	
	Public Sub OpenCTaktWithFHPCase(ByVal FHPid As Integer)
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		oCTakt.OpenExistFHP(FHPid)
	End Sub
	
	Public Sub OpenCTaktWithExistCase(ByVal CTaktId As Integer)
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		oCTakt.OpenExistCase(CTaktId)
	End Sub
	
	''' <summary>
	''' Stays False by default and becomes True only when the component reports that the FHP id
	''' exists.
	''' </summary>
	Public Function FHPExists(ByVal FHPid As Integer) As Boolean
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		If oCTakt.FHPExists(FHPid) Then
			FHPExists = True
		End If
	End Function
	
	Public Sub OpenCTaktWithPatient(ByVal PID As Integer)
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		oCTakt.OpenSearchPatient(PID)
	End Sub
	
	Public Sub OpenCTaktWithNewCase(ByVal PID As Integer, ByVal BID As Integer, ByVal RID As Integer)
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		oCTakt.OpenWithNewCase(PID, BID, RID)
	End Sub
	
	''' <summary>
	''' Returns whatever user name string the component holds for this PID.
	''' </summary>
	Public Function GetCTaktUser(ByVal PID As Integer) As String
		
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		GetCTaktUser = oCTakt.GetCTaktUserByPID(PID)
	End Function
	
	Public Sub AddNewCTaktUser(ByVal PID As Integer, ByVal Username As String)
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		oCTakt.AddNewCTaktUser(PID, Username)
	End Sub
	
	Public Sub UpdateCTaktUser(ByVal PID As Integer, ByVal Username As String)
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		oCTakt.UpdateCTaktUser(PID, Username)
	End Sub
	
	Public Sub DeleteCTaktUser(ByVal PID As Integer)
		If Not isStarted Then
			oCTakt = New CTakt.BCTakt
			oCTakt.InitCTakt(UpgradeSupport.AdoCon.ConnectionString, UpgradeSupport.OpusLang, 2)
			
			isStarted = True
		End If
		
		oCTakt.DeleteCTaktUser(PID)
	End Sub
	
End Class
