Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Partial Public Module modFaktura
	
	
	



End Module
