' For the claim writers of cls_HELFO: the records that SkrivNoSamleregning12, SkrivNoSamleregning21 and
' SkrivNoTrygdSkjema20 declare and no file holds (they read no member of them), and BehandlerKravHandler.getXml, which
' SkrivNoAlleRegn hands to MsgHeadHandler's AddBehandlerKrav: the claim message as the Chilkat tree that MsgHeadHandler
' builds its envelope in.
Imports System.IO
Imports System.Runtime.CompilerServices

Namespace OPUS.Helfo
Public Class Otta
End Class

Public Class HELFOVERDIER
End Class

Public Class TissTime
End Class

Public Class cls_Journal
End Class

Public Module BehandlerKravXml
    <Extension()>
    Public Function getXml(ByVal behandlerKrav As BehandlerKravHandler) As Chilkat.Xml
        Dim xml As New Chilkat.Xml
        Using reader As New StreamReader(behandlerKrav.SerializeMessage(False))
            xml.LoadXml(reader.ReadToEnd())
        End Using
        Return xml
    End Function
End Module
End Namespace
