' Left out: members moved unchanged out of GraphUtils.vb; they wait for the forms/reports ParodGraph (issues 14, 15).
Imports Microsoft.VisualBasic.Compatibility

Partial Module GraphUtils
End Module
