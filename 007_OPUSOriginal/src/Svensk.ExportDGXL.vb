Option Strict Off
Option Explicit On
' ExportDGXL (Service.ExportDG, the Tools menu's export to DentiGroup, 056's OpenToolsExportDentiGroup), after its
' sibling StartDGXL (svensk.DGXLAndPreRequest.vb), which adds the chosen patient to DentiGroup
' XL's register in front of OPUS's window: the export adds the same record with no window handed on (0).
Partial Module Svensk
    Public Sub ExportDGXL()
        StartDGXL(0)
    End Sub
End Module
