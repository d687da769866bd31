' frmDigitalNorrador.LoadAndSave.vb reads its combo boxes' item data with GetItemData unqualified and imports
' no VB6 support module (importing it for the project makes Format ambiguous); these hand on to that module's
' GetItemData, in both its forms, as the files that import the module now find these first.
Partial Module modControl
    Public Function GetItemData(ByVal CB As ComboBox, ByVal Index As Integer) As Integer
        Return VB6.GetItemData(CB, Index)
    End Function

    Public Function GetItemData(ByVal LB As ListBox, ByVal Index As Integer) As Integer
        Return VB6.GetItemData(LB, Index)
    End Function
End Module
