Imports OPUS.UI.General
Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code"
#End Region

#Region " Segment 1: Private Data "

#End Region

#Region "Pane_08"

#End Region

End Class
