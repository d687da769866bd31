' Checks an XML message against three XSD schemas read from fixed file paths and reports the
' result in a message box. ValidateSYKM takes the text of a Chilkat XML object and passes it to
' xsdValidateXml. That method loads each schema under its target namespace and runs validation,
' with ValidationEventHandler appending every message to validationErrors. An empty result means
' the document is valid.
Imports System.Xml
Imports System.Xml.Schema

Namespace OPUS.Helfo
    Public Class ValidateXml
        ''' <summary>
        ''' Public and shared between calls; it is cleared before each validation, so it holds only
        ''' the latest run's messages.
        ''' </summary>
        Public validationErrors As String = ""

        ''' <summary>
        ''' Returns True only when no validation message was collected; MsgBox is modal, so the call
        ''' blocks until the user dismisses it.
        ''' </summary>
        Public Function ValidateSYKM(ByVal xmlMessage As Chilkat.Xml) As Boolean
            Dim isValid As Boolean = False
            Dim doc As New System.Xml.XmlDocument
            ' With no resolver, external references in the document are not fetched while loading.
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage.GetXml())

            Dim xml As String
            xml = xmlMessage.GetXml.ToString

            validationErrors = xsdValidateXml(xml)
            isValid = String.IsNullOrEmpty(validationErrors)
            Dim msg As String
            ' In VB, comparing a String with Nothing is also true for "", so an empty result shows
            ' the success text.
            msg = IIf(validationErrors = Nothing, "Passed XML Validation!", validationErrors)
            MsgBox(msg, , Nothing)
            Return isValid


        End Function

        ''' <summary>
        ''' Declared without a return type, so it returns Object, which the caller stores in a
        ''' String field.
        ''' </summary>
        Friend Function xsdValidateXml(ByVal strXml As String)
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(strXml)

            Dim hoaSchema As New XmlDocument()
            hoaSchema.Load("D:\tmp\HelseOpplysningerArbeidsuforhet_2013-10-01.xsd")

            ' The loaded schema is turned back into text and read through an XmlReader, which is
            ' the form Schemas.Add takes here.
            Dim hoaReader As IO.StringReader = New IO.StringReader(hoaSchema.OuterXml.ToString)
            Dim xmlhoaReader As Xml.XmlReader = XmlReader.Create(hoaReader)

            'Add the Schemas to validate against. Note the targetnamespace
            'The targetnamespace is required
            doc.Schemas.Add("http://www.kith.no/xmlstds/HelseOpplysningerArbeidsuforhet/2013-10-01", xmlhoaReader)


            Dim kithSchema As New XmlDocument()
            kithSchema.Load("D:\tmp\kith.xsd")

            Dim kithReader As IO.StringReader = New IO.StringReader(kithSchema.OuterXml.ToString)
            Dim xmlkithReader As Xml.XmlReader = XmlReader.Create(kithReader)

            'Add the Schemas to validate against. Note the targetnamespace
            'The targetnamespace is required
            doc.Schemas.Add("http://www.kith.no/xmlstds", xmlkithReader)

            Dim feSchema As New XmlDocument()
            feSchema.Load("D:\tmp\felleskomponent1.xsd")

            Dim feReader As IO.StringReader = New IO.StringReader(feSchema.OuterXml.ToString)
            Dim xmlfeReader As Xml.XmlReader = XmlReader.Create(feReader)

            'Add the Schemas to validate against. Note the targetnamespace
            'The targetnamespace is required
            doc.Schemas.Add("http://www.kith.no/xmlstds/felleskomponent1", xmlfeReader)

            validationErrors = ""
            ' Because a handler is passed, schema errors go to the handler instead of throwing,
            ' and validation continues past the first one.
            doc.Validate(AddressOf ValidationEventHandler)
            Return validationErrors
        End Function

        Sub ValidationEventHandler(ByVal sender As Object, ByVal e As System.Xml.Schema.ValidationEventArgs)
            ' Each message is followed by two line breaks, so any error leaves the field
            ' non-empty.
            validationErrors &= e.Message & vbCrLf & vbCrLf
        End Sub
    End Class
End Namespace
