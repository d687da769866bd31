Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Data.SqlClient
Partial Friend Class frmNoEndreRefusjon
	Inherits OPUS.UI.General.frmBase

	

End Class 
