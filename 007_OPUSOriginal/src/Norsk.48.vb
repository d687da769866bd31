Imports System.Data.SqlClient
Imports OPUS.Original.JOURNAL1
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk
End Module
