Imports OPUS.Original
Imports RALLAVIK.Data.Main
Imports RALLAVIK.Helfo.Main
Imports RALLAVIK.GalbemexLink
Imports RALLAVIK.UI.General
Imports System.Linq

Namespace Global.OPUS.Original
Partial Public Module modFaktura
    ''' <summary>
    ''' Betaling row ID the print routines read; must be above zero, and PrintFakturaIs resets it
    ''' after printing.
    ''' </summary>
    Public prnFaktId As Integer
    Public DelFakturaType As Short
    ''' <summary>
    ''' When set, PrintGiroIs prints text type 0 instead of the PurreStatus reminder text.
    ''' </summary>
    Public _isOriginal As Boolean


End Module
End Namespace
