' Maps a customer credit transfer initiation document rooted at Document onto nested classes for
' XmlSerializer. It goes from the group header to each payment block and then to its credit
' transfer lines. Each line carries an amount, a creditor account, a creditor agent clearing
' member and a structured creditor reference. Nearly every child object is created with New, so a
' fresh instance already holds the full element tree. Othr and SchmeNm are the exceptions: they
' stay Nothing until set and are then left out of the output.
Imports System.Xml.Serialization


Public Class clsP27Ocr

    <Serializable()>
    <XmlRoot("Document")>
    Public Class P27Pain001

        Public CstmrCdtTrfInitn As New CstmrCdtTrfInitn
    End Class

    Public Class CstmrCdtTrfInitn
        Public GrpHdr As GrpHdr = New GrpHdr()

        <XmlElement("PmtInf")>
        Public PmtInf As New List(Of PmtInf)
    End Class

    Public Class GrpHdr
        Public MsgId As String
        Public CreDtTm As Date
        ''' <summary>
        ''' Nothing here keeps NbOfTxs or CtrlSum in step with the CdtTrfTxInf lists, so whoever
        ''' fills the object must set them.
        ''' </summary>
        Public NbOfTxs As Integer
        Public CtrlSum As Double
    End Class

    Public Class PmtInf
        Public PmtMtd As String
        Public PmtTpInf As New PmtTpInf
        Public ReqdExctnDt As Date
        <XmlElement("CdtTrfTxInf")>
        Public CdtTrfTxInf As New List(Of CdtTrfTxInf)
    End Class


    Public Class CdtTrfTxInf
        Public Amt As New Amt
        Public CdtrAcct As New CdtrAcct
        Public CdtrAgt As New CdtrAgt
        Public RmtInf As New RmtInf
        Public PmtTpInf As New PmtTpInf
    End Class

    Public Class PmtTpInf
        Public SvcLvl As New SvcLvl
        Public CtgyPurp As New CtgyPurp
    End Class

    Public Class SvcLvl
        Public Cd As String
    End Class

    Public Class CtgyPurp
        Public Cd As String
    End Class

    Public Class Amt
        Public InstdAmt As Double
    End Class

    Public Class CdtrAgt
        Public FinInstnId As New FinInstnId
    End Class

    Public Class FinInstnId
        Public ClrSysMmbId As New ClrSysMmbId
    End Class

    Public Class ClrSysMmbId
        Public MmbId As String
    End Class

    Public Class RmtInf
        Public Strd As New Strd
    End Class

    Public Class CdtrAcct
        Public Id As New Id
    End Class


    Public Class Id
        Public Othr As Othr
    End Class

    Public Class Othr
        Public Id As String
        Public SchmeNm As SchmeNm
    End Class

    Public Class SchmeNm
        Public Cd As String
        Public Prtry As String
    End Class

    Public Class Strd
        Public CdtrRefInf As New CdtrRefInf
    End Class

    Public Class CdtrRefInf
        Public Ref As String
    End Class


End Class
