Imports OPUS.[Global]
Imports OPUS.UI.General
Imports OPUS.UI.Dental
Imports OPUS.UI.Components

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
#End Region

#Region " Code added for NT Start "
#End Region
#Region " Code added for the 'Combiner Factor(s)' Start "
#End Region






End Class
