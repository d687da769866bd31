Option Strict Off
Option Explicit On

Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form
	
	
	
	
	
	Sub PrintChart()
		
	End Sub
End Class
