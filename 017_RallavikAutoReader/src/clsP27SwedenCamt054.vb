' Maps the Swedish bank-to-customer notification XML, rooted at Document, onto nested classes that
' XmlSerializer fills and ProcessP27File walks. Data flows from each notification to its entries,
' entry details, transaction details and remittance blocks. Each positive Strd becomes a record,
' and Ustrd is used only when a block has no Strd. Repeated elements are Lists marked XmlElement,
' so they sit inline without a wrapper element. AmtDtls, RltdPties, Dbtr, UltmtDbtr and both
' address types are not pre-created and stay Nothing when their element is absent.
Imports System.Xml.Serialization

Public Class clsP27SwedenCamt054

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
        Public AddtlInf As String
    End Class

    Public Class Ntfctn
        Public Id As String
        Public CreDtTm As Date
        Public TxsSmmry As Object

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
    ''' The booking date is read from the Dt child element.
    ''' </summary>
    Public Class Dt
        ''' <summary>
        ''' The attribute binds field h to the Dt element, so ProcessP27File reads the booking date
        ''' as BookgDt.h.
        ''' </summary>
        <XmlElement("Dt")>
        Public h As Date
    End Class

    Public Class NtryDtls
        <XmlElement("TxDtls")>
        Public TxDtls As New List(Of TxDtls)
    End Class

    Public Class TxDtls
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
        Public UltmtDbtr As UltmtDbtr
    End Class

    Public Class Dbtr
        Public Nm As String
        ''' <summary>
        ''' Both address shapes are accepted. ProcessP27File takes PostalAddress first and falls
        ''' back to PstlAdr only when PostalAddress is Nothing.
        ''' </summary>
        Public PostalAddress As PostalAddress
        Public PstlAdr As PstlAdr
    End Class

    Public Class PostalAddress
        Public StrtNm As String
        Public PstCd As String
        Public TwnNm As String
    End Class

    Public Class UltmtDbtr
        Public Nm As String
        Public PstlAdr As PstlAdr
    End Class

    Public Class PstlAdr
        Public StrtNm As String
        Public PstCd As String
        Public TwnNm As String
        Public Ctry As String
    End Class

    Public Class RmtInf
        ''' <summary>
        ''' A single string here, unlike the list used in the Norwegian layout.
        ''' </summary>
        Public Ustrd As String
        <XmlElement("Strd")>
        Public Strd As New List(Of Strd)
    End Class

    Public Class Strd
        Public RfrdDocAmt As New RfrdDocAmt
        Public RfrdDocInf As New RfrdDocInf
        Public CdtrRefInf As New CdtrRefInf

        Public AddtlRmtInf As String

    End Class

    Public Class RfrdDocAmt
        Public RmtdAmt As Double
    End Class

    Public Class RfrdDocInf
        Public Nb As String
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
