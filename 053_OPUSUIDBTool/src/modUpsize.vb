''' <summary>
''' The choices of the upsize dialog (frmUpsize): source and target (item data: 1 MS Access, 2 MS SQL
''' server; -1 none chosen) and whether the database version is checked.
''' </summary>
Module modUpsize
    Public g_bDBVerCheck As Boolean = False
    Public g_iFROM As Integer = -1
    Public g_iTo As Integer = -1
End Module
