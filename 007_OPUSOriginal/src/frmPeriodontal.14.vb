Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.Main

Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Improvement colour used when BarChartStepBlue is on, held as an OLE colour integer.
	''' </summary>

	
	

End Class
