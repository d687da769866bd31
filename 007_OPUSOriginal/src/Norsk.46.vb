Imports ADODB
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk
#Region "Arved1998"

#Region "1998"



#End Region

#End Region

End Module
