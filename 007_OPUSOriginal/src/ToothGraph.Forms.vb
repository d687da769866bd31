' Left out: members moved unchanged out of ToothGraph.vb; they wait for the forms/reports ParodGraph (issues 14, 15); members of left-out code GetToothImage.
Imports System.Drawing.Drawing2D
Imports OPUS.Original.GraphUtils
Imports System.Collections.Generic

Partial Class ToothGraph
End Class
