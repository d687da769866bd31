Option Strict Off

Imports C1.Win.C1TrueDBGrid
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmOmsetn
	Inherits OPUS.UI.General.frmBase
	
	
	''' <summary>
	''' Returns -1 to stop, either for a bad date range or for any error. Otherwise it returns 0,
	''' the default for Short.
	''' </summary>
	Private Function Stopp() As Short
		
		On Error GoTo ErrorHandler
		
		With cboDato_0
			If chkTOM.CheckState = System.Windows.Forms.CheckState.Checked Then
				' Only a start date later than the end date stops; equal dates pass. The check
				' runs only when chkTOM is checked.
				If .Value.CompareTo(cboDato_1.Value) > 0 Then
                    DisplayOrLogExportMessage(LoadResString(3344), False, False)
                    Stopp = -1
				End If
			End If
			
		End With
		
		Exit Function
		
ErrorHandler: 
		ErrMod.VisErr("Omsetn, Stopp")
		Stopp = -1
        Err.Clear()
		
	End Function
	


End Class
