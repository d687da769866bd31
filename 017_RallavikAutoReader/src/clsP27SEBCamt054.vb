''' <summary>
''' Maps an ISO 20022 camt.054 debit/credit notification onto nested classes that XmlSerializer can
''' fill from a document whose root is Document. The classes follow the XML tree from the root
''' through notifications, entries, entry details and transaction details, down to the remitted
''' amount and the creditor reference, so the reader gets a typed object graph to walk. Fields
''' without attributes bind to elements of the same name. Lists marked XmlElement bind to repeated
''' sibling elements with no wrapper element. Fields created with New stay as empty objects or lists
''' when their element is absent, while fields declared without New stay Nothing.
''' </summary>
Public Class clsP27SEBCamt054
    ' Document
    <System.Serializable(), _
    System.Xml.Serialization.XmlRootAttribute("Document")> _
    Public Class P27Camt054
        'BkToCstmrDbtCdtNtfctn
        Public BkToCstmrDbtCdtNtfctn As New BkToCstmrDbtCdtNtfctn
    End Class


    Public Class BkToCstmrDbtCdtNtfctn
        'GrpHdr
        Public GrpHdr As New GrpHdr

        'Ntfctn
        <System.Xml.Serialization.XmlElement("Ntfctn")> _
        Public Ntfctn As New List(Of Ntfctn)
    End Class

    Public Class GrpHdr
        'MsgId
        Public MsgId As String

        'CreDtTm
        Public CreDtTm As DateTime

        'AddtlInf
        Public AddtlInf As String
    End Class

    Public Class Ntfctn
        'Id
        Public Id As String

        'CreDtTm
        Public CreDtTm As DateTime

        'TxsSmmry
        Public TxsSmmry As Object

        'Ntry
        <System.Xml.Serialization.XmlElement("Ntry")> _
        Public Ntry As New List(Of Ntry)
    End Class

    Public Class Ntry
        'NtryRef
        Public NtryRef As String

        'Amt
        Public Amt As Double

        'BookgDt
        Public BookgDt As Dt

        'NtryDtls
        <System.Xml.Serialization.XmlElement("NtryDtls")> _
        Public NtryDtls As New List(Of NtryDtls)
    End Class

    ''' <summary>
    ''' Wraps the booking date so that the nested Dt element lands in field a; the XmlElement name
    ''' does the binding, not the field name.
    ''' </summary>
    Public Class Dt
        'Dt
        <System.Xml.Serialization.XmlElement("Dt")> _
        Public a As DateTime
    End Class

    Public Class NtryDtls
        'TxDtls
        <System.Xml.Serialization.XmlElement("TxDtls")> _
        Public TxDtls As New List(Of TxDtls)
    End Class

    ''' <summary>
    ''' AmtDtls and RltdPties have no New, so they are Nothing when a transaction omits those
    ''' elements, whereas RmtInf always starts as an empty list.
    ''' </summary>
    Public Class TxDtls
        'AmtDtls
        Public AmtDtls As AmtDtls

        'RltdPties
        Public RltdPties As RltdPties
        'RmtInf
        <System.Xml.Serialization.XmlElement("RmtInf")> _
        Public RmtInf As New List(Of RmtInf)
    End Class
    Public Class AmtDtls
        'TxAmt
        Public TxAmt As New TxAmt
    End Class
    Public Class TxAmt
        'Amt
        Public Amt As Double
    End Class

    Public Class RltdPties
        'Dbtr
        Public Dbtr As Dbtr
    End Class

    Public Class Dbtr
        'Nm
        Public Nm As String
        'PostalAddress
        Public PostalAddress As PostalAddress
    End Class

    Public Class PostalAddress
        'StrtNm
        Public StrtNm As String
        'PstCd
        Public PstCd As String
        'TwnNm
        Public TwnNm As String
    End Class

    Public Class RmtInf
        ' Strd
        Public Strd As New Strd
    End Class

    Public Class Strd
        'RfrdDocAmt
        Public RfrdDocAmt As New RfrdDocAmt

        'CdtrRefInf
        Public CdtrRefInf As New CdtrRefInf
    End Class

    ''' <summary>
    ''' RmtdAmt is read as a Double; the reader creates a payment record only when this value is
    ''' above zero.
    ''' </summary>
    Public Class RfrdDocAmt
        'RmtdAmt
        Public RmtdAmt As Double
    End Class

    Public Class CdtrRefInf
        'Tp
        Public Tp As New Tp

        'Ref
        Public Ref As String
    End Class

    Public Class Tp
        'CdOrPrtry
        Public CdOrPrtry As New CdOrPrtry
    End Class

    Public Class CdOrPrtry
        'Cd
        Public Cd As String
    End Class
End Class
