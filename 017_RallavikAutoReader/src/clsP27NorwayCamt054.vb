' Maps a bank-to-customer debit/credit notification XML document onto nested classes so
' XmlSerializer can read it, with Document as the root. Data runs from the root to the group
' header, then to each notification, each entry, the entry details, the transaction details, and
' finally remittance info with free-text and structured parts. Each public field binds to a child
' element of the same name. Lists marked XmlElement bind to repeated sibling elements with no
' wrapper element. Fields created with New are never Nothing after reading, even when their
' element is absent, while AmtDtls, RltdPties, Dbtr and PstlAdr stay Nothing and must be checked.
Imports System.Xml.Serialization

''' <summary>
''' This follows the Swedish notification layout, with these differences: Ustrd and AdrLine repeat,
''' and CdtNoteAmt is added.
''' </summary>
Public Class clsP27NorwayCamt054

    <Serializable()>
    <XmlRoot("Document")>
    Public Class P27Camt054
        Public BkToCstmrDbtCdtNtfctn As New BkToCstmrDbtCdtNtfctn
    End Class

    Public Class BkToCstmrDbtCdtNtfctn
        Public GrpHdr As GrpHdr = New GrpHdr()

        <XmlElement("Ntfctn")>
        Public Ntfctn As New List(Of Ntfctn)
    End Class

    Public Class GrpHdr
        Public MsgId As String
        Public CreDtTm As Date
    End Class

    Public Class Ntfctn
        Public Id As String
        Public CreDtTm As Date

        <XmlElement("Ntry")>
        Public Ntry As New List(Of Ntry)
    End Class

    Public Class Ntry
        Public NtryRef As String
        Public Amt As Double
        Public BookgDt As Dt
        <XmlElement("NtryDtls")>
        Public NtryDtls As New List(Of NtryDtls)
    End Class

    ''' <summary>
    ''' Read from the Dt child element. When that element is absent the date stays Date.MinValue.
    ''' </summary>
    Public Class Dt
        Public Dt As Date
    End Class

    Public Class NtryDtls
        <XmlElement("TxDtls")>
        Public TxDtls As New List(Of TxDtls)
    End Class

    Public Class TxDtls
        ''' <summary>
        ''' Not pre-created, unlike the TxAmt inside it, so a transaction without an AmtDtls element
        ''' leaves this Nothing.
        ''' </summary>
        Public AmtDtls As AmtDtls
        Public RltdPties As RltdPties

        <XmlElement("RmtInf")>
        Public RmtInf As New List(Of RmtInf)
    End Class

    Public Class AmtDtls
        Public TxAmt As New TxAmt
    End Class

    Public Class TxAmt
        Public Amt As Double
    End Class

    Public Class RltdPties
        Public Dbtr As Dbtr
    End Class

    Public Class Dbtr
        Public Nm As String
        Public PstlAdr As PstlAdr
    End Class

    Public Class PstlAdr
        Public StrtNm As String
        Public PstCd As String
        Public TwnNm As String
        Public Ctry As String
        <XmlElement("AdrLine")>
        Public AdrLine As New List(Of String)

    End Class

    Public Class RmtInf
        <XmlElement("Ustrd")>
        Public Ustrd As New List(Of String)
        <XmlElement("Strd")>
        Public Strd As New List(Of Strd)

    End Class

    Public Class Strd
        Public RfrdDocInf As New RfrdDocInf
        Public RfrdDocAmt As New RfrdDocAmt
        Public CdtrRefInf As New CdtrRefInf

        Public AddtlRmtInf As String

    End Class

    Public Class RfrdDocInf
        Public Tp As New Tp
        Public Nb As String
    End Class

    Public Class RfrdDocAmt
        Public RmtdAmt As Double
        ''' <summary>
        ''' A missing element reads as 0, the same as an explicit zero, so the two cannot be told
        ''' apart after reading.
        ''' </summary>
        Public CdtNoteAmt As Double
    End Class

    Public Class CdtrRefInf
        Public Tp As New Tp
        Public Ref As String
    End Class

    Public Class Tp
        Public CdOrPrtry As New CdOrPrtry
    End Class

    Public Class CdOrPrtry
        Public Cd As String
    End Class


End Class
