' Declares public module-level variables, three of them Boolean flags initialised to False,
' visible project-wide as shared state.
Option Strict Off
Option Explicit On
Namespace OPUS.Kassa
Module modUpdate
	Public _iKvittoNr As Integer
	Public bUppdatera As Boolean = False
	Public bLaddaÖversikt As Boolean = False
	Public bLaddaBild As Boolean = False
	Public _iOverforingsID As Integer
	Public _sKonto As String
	Public _iKontoNr As Integer
    Public _nKvittoNr As Integer
End Module
End Namespace
