' Nested classes describe the shape of a bank-to-customer statement XML document for
' XmlSerializer, from the Document root down through statements, entries and structured remittance
' references. Deserialization fills the public fields by element name, so each field name or
' XmlElement name must match its XML element exactly.
Imports System.Xml.Serialization

Public Class clsP27SEB


    <Serializable(), XmlRoot("Document")>
    Public Class P27Camt053
        ''' <summary>
        ''' Initialised with New so that a missing element leaves an empty object rather than
        ''' Nothing; the same holds for the other New-initialised fields and lists below.
        ''' </summary>
        Public BkToCstmrStmt As New BkToCstmrStmt()

    End Class

    Public Class BkToCstmrStmt
        Public GrpHdr As New GrpHdr()
        ''' <summary>
        ''' XmlElement on a list maps each repeated Stmt element directly, with no wrapping list
        ''' element.
        ''' </summary>
        <XmlElement("Stmt")>
        Public Stmt As New List(Of Stmt)
    End Class

    Public Class GrpHdr
        Public MsgId As String
        Public CreDtTm As Date
    End Class

    Public Class Stmt
        Public Id As String
        Public ElctrncSeqNb As String
        Public LglSeqNb As String
        Public CreDtTm As Date
        ''' <summary>
        ''' Fields typed Object have no mapped class, so their contents cannot be reached through
        ''' typed fields here.
        ''' </summary>
        Public Acct As Object
        <XmlElement("Intrst")>
        Public Intrst As New List(Of Object)
        <XmlElement("Bal")>
        Public Bal As New List(Of Object)
        Public TxsSmmry As Object
        <XmlElement("Ntry")>
        Public Ntry As New List(Of Ntry)

    End Class

    Public Class Ntry
        Public NtryRef As String
        ''' <summary>
        ''' Only the element text is parsed as a Double; attributes on the element are not mapped.
        ''' </summary>
        Public Amt As Double
        ''' <summary>
        ''' The booking date sits one level deeper, inside a child Dt element, so it needs its own
        ''' wrapper class.
        ''' </summary>
        Public BookgDt As Dt
        <XmlElement("NtryDtls")>
        Public NtryDtls As New List(Of NtryDtls)

    End Class
    Public Class Dt
        ''' <summary>
        ''' Bound to the child element named "Dt"; if that element is absent this stays
        ''' Date.MinValue.
        ''' </summary>
        <XmlElement("Dt")>
        Public a As Date
    End Class
    Public Class NtryDtls
        <XmlElement("TxDtls")>
        Public TxDtls As New List(Of TxDtls)
    End Class
    Public Class TxDtls
        <XmlElement("RmtInf")>
        Public RmtInf As New List(Of RmtInf)
    End Class
    Public Class RmtInf
        Public Strd As New Strd()
    End Class
    Public Class Strd
        Public RfrdDocAmt As New RfrdDocAmt()
        Public CdtrRefInf As New CdtrRefInf()
    End Class
    Public Class RfrdDocAmt
        Public RmtdAmt As Double
    End Class
    Public Class CdtrRefInf
        Public Tp As New Tp()
        ''' <summary>
        ''' Ref holds the reference text, and Tp.CdOrPrtry.Cd holds the code element that sits
        ''' beside it.
        ''' </summary>
        Public Ref As String
    End Class
    Public Class Tp
        Public CdOrPrtry As New CdOrPrtry()
    End Class
    Public Class CdOrPrtry
        Public Cd As String
    End Class


End Class
