Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmDKDiagnostic
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Each Get function below turns one group of check boxes into a single code: the 1-based
	''' position of the chosen box, or 0 when none is chosen.
	''' </summary>
	Private Function GetTreatLevel() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		' Select Case True takes the first box that counts as chosen, so when several are checked
		' the lowest index wins. With Option Strict Off, CheckState converts to Boolean, so both
		' Checked and Indeterminate count as chosen.
		Select Case True
			Case chkTreatLevel(0).CheckState
				Chk = 1
			Case chkTreatLevel(1).CheckState
				Chk = 2
			Case chkTreatLevel(2).CheckState
				Chk = 3
			Case Else
				Chk = 0
		End Select
' An error jumps here and returns whatever Chk holds, which is still 0 if no case was reached.
err_RBCheck: 
		GetTreatLevel = Chk
	End Function
	
	Private Function GetCaries() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkKaries(0).CheckState
				Chk = 1
			Case chkKaries(1).CheckState
				Chk = 2
			Case chkKaries(2).CheckState
				Chk = 3
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetCaries = Chk
	End Function
	
	
	Private Function GetParod() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkParod(0).CheckState
				Chk = 1
			Case chkParod(1).CheckState
				Chk = 2
			Case chkParod(2).CheckState
				Chk = 3
			Case chkParod(3).CheckState
				Chk = 4
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetParod = Chk
	End Function
	
	
	Private Function GetBrace() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkBidForhold(0).CheckState
				Chk = 1
			Case chkBidForhold(1).CheckState
				Chk = 2
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetBrace = Chk
	End Function
	
	Private Function GetMuscle() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkMuscle(0).CheckState
				Chk = 1
			Case chkMuscle(1).CheckState
				Chk = 2
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetMuscle = Chk
	End Function
	
	Private Function GetPathological() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkPatolog(0).CheckState
				Chk = 1
			Case chkPatolog(1).CheckState
				Chk = 2
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetPathological = Chk
	End Function
	
	Private Function GetDentalPlate() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkProtes(0).CheckState
				Chk = 1
			Case chkProtes(1).CheckState
				Chk = 2
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetDentalPlate = Chk
	End Function
	
	''' <summary>
	''' With a single box the code is 1 when it is checked and 0 when it is not.
	''' </summary>
	Private Function GetToothClean() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkToothClean.CheckState
				Chk = 1
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetToothClean = Chk
	End Function
	
	Private Function GetInfo() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkInfo.CheckState
				Chk = 1
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetInfo = Chk
	End Function
	
	Private Function GetInstruction() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkInstruct.CheckState
				Chk = 1
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetInstruction = Chk
	End Function
	
	Private Function GetTreatPlan() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkTreatPlan.CheckState
				Chk = 1
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetTreatPlan = Chk
	End Function
	
	''' <summary>
	''' Maps a two-digit tooth number to its txtTooth index. Teeth 11 to 18 map to 0 to 7, and 21 to
	''' 28 map to 8 to 15. Teeth 48 down to 41 map to 16 to 23, and 38 down to 31 map to 24 to 31.
	''' Example: tooth 36 gives 26. Any other number leaves intIndex as it was passed in.
	''' </summary>
	Private Sub GetIndex(ByVal intToothNo As Short, ByRef intIndex As Short)
		Select Case intToothNo
			Case 18
				intIndex = 7
			Case 17
				intIndex = 6
			Case 16
				intIndex = 5
			Case 15
				intIndex = 4
			Case 14
				intIndex = 3
			Case 13
				intIndex = 2
			Case 12
				intIndex = 1
			Case 11
				intIndex = 0
			Case 21
				intIndex = 8
			Case 22
				intIndex = 9
			Case 23
				intIndex = 10
			Case 24
				intIndex = 11
			Case 25
				intIndex = 12
			Case 26
				intIndex = 13
			Case 27
				intIndex = 14
			Case 28
				intIndex = 15
			Case 48
				intIndex = 16
			Case 47
				intIndex = 17
			Case 46
				intIndex = 18
			Case 45
				intIndex = 19
			Case 44
				intIndex = 20
			Case 43
				intIndex = 21
			Case 42
				intIndex = 22
			Case 41
				intIndex = 23
			Case 31
				intIndex = 31
			Case 32
				intIndex = 30
			Case 33
				intIndex = 29
			Case 34
				intIndex = 28
			Case 35
				intIndex = 27
			Case 36
				intIndex = 26
			Case 37
				intIndex = 25
			Case 38
				intIndex = 24
		End Select
	End Sub
	
	''' <summary>
	''' Builds and returns the INSERT text only; nothing is executed here. The lngID parameter
	''' shadows the form field of the same name, and the value passed in is the one stored in
	''' DKDiagnostic_ID.
	''' </summary>
	Private Function InsertDKToothInfo(ByVal lngID As Integer, ByVal intTooth As Short, ByVal intSurface1 As Short, ByVal intSurface2 As Short, ByVal intSurface3 As Short, ByVal intSurface4 As Short, ByVal intSurface5 As Short, ByVal strText As String) As String
		
		Dim strSQL As String
		strSQL = "INSERT INTO DKToothInfo (DKDiagnostic_ID, Tooth, Surface1, Surface2, Surface3, Surface4, Surface5, ToothText) VALUES("
		strSQL = strSQL & lngID & ","
		strSQL = strSQL & intTooth & ","
		' A surface of 0 is written as Null, so 0 itself is never stored as a surface value.
		If intSurface1 = 0 Then
			strSQL = strSQL & "Null,"
		Else
			strSQL = strSQL & intSurface1 & ","
		End If
		If intSurface2 = 0 Then
			strSQL = strSQL & "Null,"
		Else
			strSQL = strSQL & intSurface2 & ","
		End If
		If intSurface3 = 0 Then
			strSQL = strSQL & "Null,"
		Else
			strSQL = strSQL & intSurface3 & ","
		End If
		If intSurface4 = 0 Then
			strSQL = strSQL & "Null,"
		Else
			strSQL = strSQL & intSurface4 & ","
		End If
		If intSurface5 = 0 Then
			strSQL = strSQL & "Null,"
		Else
			strSQL = strSQL & intSurface5 & ","
		End If
		' Empty text becomes Null. Any other text goes through SQLFix and is wrapped in single
		' quotes.
		If strText = "" Then
			strSQL = strSQL & "Null)"
		Else
			strSQL = strSQL & "'" & SQLFix(strText) & "')"
		End If
		
		' Example: lngID 5, tooth 16, surfaces 1, 0, 0, 0, 0 and empty text give
		' "VALUES(5,16,1,Null,Null,Null,Null,Null)".
		InsertDKToothInfo = strSQL
	End Function
	''' <summary>
	''' Only the text boxes become read-only; this method leaves check boxes and buttons as they
	''' are.
	''' </summary>
	Private Sub LockControlsInForm()
		txtUS.ReadOnly = True
		txtNotes.ReadOnly = True
		txtIndic.ReadOnly = True
		txtProtes.Item(0).ReadOnly = True
		txtProtes.Item(1).ReadOnly = True
		txtProtes.Item(2).ReadOnly = True
		txtProtes.Item(3).ReadOnly = True
		txtProtes.Item(4).ReadOnly = True
		txtProtes.Item(5).ReadOnly = True
		Dim intCount As Short
		' The range 0 to 31 covers the 32 tooth boxes that GetIndex maps.
		For intCount = 0 To 31
			txtTooth.Item(intCount).ReadOnly = True
		Next 
	End Sub
	
	
	Private Sub Translate()
		' If a resource string fails to load, that caption keeps its current text and the
		' remaining captions are still set.
		On Error Resume Next
		chkPrint.Text = LoadResString(2334)
		cmdSave.Item(0).Text = LoadResString(8626)
		cmdSave.Item(1).Text = LoadResString(832)
		cmdCancel.Text = LoadResString(2916)

	End Sub

End Class
