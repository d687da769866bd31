' Detects P27 XML payment files and sends each one to the matching reader. IsXmlFileFormat loads
' the caller's XmlDocument from a path or, when the path is blank, from the remit file's stored
' content. GetP27Info first deserializes that document as a pain.001 credit transfer; if that
' finds no transactions, it falls back by language to a Norwegian or Swedish camt.054
' notification. Each branch sets the file number and creation date on the headers before handing
' the file to the OCR or country processor, and any failure returns False.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports OPUS.BusinessLogic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Public Module modP27

    Public Function IsXmlFileFormat(ByVal strFilePath As String, ByVal remitFile As Entities.RemitFile, ByVal xml As XmlDocument) As Boolean
        Try
            ' With no resolver, external resources referenced by the document are not fetched
            ' during loading.
            xml.XmlResolver = Nothing
            If Not String.IsNullOrWhiteSpace(strFilePath) Then
                'Open file to XML document
                xml.Load(strFilePath)
            Else
                'Read the xml content
                xml.LoadXml(remitFile.Content)
            End If

        Catch ex As Exception
            ' Any load or parse error is reported as False rather than thrown, so callers can
            ' treat the file as not XML.
            Return False
        End Try

        Return True

    End Function

    Public Function GetP27Info(ByVal objHeaders As BAutoReadHeaders, ByVal xml As XmlDocument, ByVal opusLanguage As Integer) As Boolean
        objHeaders.System_Renamed = OPUS.BusinessLogic.Enums.AutoReadSystemType.P27
        ' The system type and read date are set before parsing, so they stay on the headers even
        ' if parsing fails.
        objHeaders.FileReadDate = VB6.Format(Now, UpgradeSupport.GLBDateFormat)
        Try

            Dim p27File As New clsP27Ocr.P27Pain001
            p27File = GetP27File(Of clsP27Ocr.P27Pain001)(xml)

            ' The pain.001 path is taken only when the group header's transaction count is nonzero
            ' and at least one payment block exists.
            If p27File.CstmrCdtTrfInitn.GrpHdr.NbOfTxs <> 0 AndAlso p27File.CstmrCdtTrfInitn.PmtInf.Count <> 0 Then
                objHeaders.FileNo = p27File.CstmrCdtTrfInitn.GrpHdr.MsgId
                objHeaders.FileCreatedDate = p27File.CstmrCdtTrfInitn.GrpHdr.CreDtTm

                Return modP27Ocr.ProcessP27File(objHeaders, opusLanguage, p27File)

            Else
                ' Only Norwegian and Swedish are handled; any other language falls through to the
                ' final Return False.
                Select Case opusLanguage
                    'Norway
                    Case OPUS.BusinessLogic.Enums.OpusLanguage.No
                        ' The Norwegian reader accepts only documents whose namespace contains
                        ' camt.054.001.02.
                        If Not xml.DocumentElement.NamespaceURI.Contains("camt.054.001.02") Then
                            modAutoReader.DisplayErrorMessage(UpgradeSupport.LoadResString(11001), True, OPUS.BusinessLogic.Enums.AutoReadStatusType.FeilVedImport)
                            Return False
                        End If

                        Dim p27File_CAMT054 As New clsP27NorwayCamt054.P27Camt054
                        p27File_CAMT054 = GetP27File(Of clsP27NorwayCamt054.P27Camt054)(xml)
                        objHeaders.FileNo = p27File_CAMT054.BkToCstmrDbtCdtNtfctn.GrpHdr.MsgId
                        objHeaders.FileCreatedDate = p27File_CAMT054.BkToCstmrDbtCdtNtfctn.GrpHdr.CreDtTm
                        Return modP27Norway.ProcessP27File(objHeaders, p27File_CAMT054)

                        'Sweden
                    Case OPUS.BusinessLogic.Enums.OpusLanguage.Sv
                        Dim p27File_CAMT054 As New clsP27SwedenCamt054.P27Camt054
                        p27File_CAMT054 = GetP27File(Of clsP27SwedenCamt054.P27Camt054)(xml)
                        objHeaders.FileNo = p27File_CAMT054.BkToCstmrDbtCdtNtfctn.GrpHdr.MsgId
                        objHeaders.FileCreatedDate = p27File_CAMT054.BkToCstmrDbtCdtNtfctn.GrpHdr.CreDtTm

                        If xml.DocumentElement.NamespaceURI.Contains("camt.054.001.02") Then
                            ' Slashes are stripped and case is ignored, so "/CRED/" or "/cred"
                            ' becomes a match and "/DEBT/" is rejected.
                            Dim addtlInf As String = p27File_CAMT054.BkToCstmrDbtCdtNtfctn.GrpHdr.AddtlInf.Replace("/", "").Trim()
                            If Not addtlInf.ToUpper() = "CRED" Then
                                modAutoReader.DisplayErrorMessage(UpgradeSupport.LoadResString(11000), True, OPUS.BusinessLogic.Enums.AutoReadStatusType.FeilVedImport)
                                Return False
                            End If

                            Return modP27Sweden.ProcessP27File(objHeaders, p27File_CAMT054)
                        Else
                            modAutoReader.DisplayErrorMessage(UpgradeSupport.LoadResString(11001), True, OPUS.BusinessLogic.Enums.AutoReadStatusType.FeilVedImport)
                            Return False
                        End If

                End Select
            End If

        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Re-reads the document's XML with namespace handling turned off, so the reader reports
    ''' elements without a namespace and the serializer matches them by name alone.
    ''' </summary>
    Private Function GetP27File(Of T)(ByVal xml As XmlDocument) As T
        Using stringReader As TextReader = New StringReader(xml.InnerXml)
            Using xrt As New XmlTextReader(stringReader)
                xrt.Namespaces = False ' Disabling Namespaces reading
                xrt.XmlResolver = Nothing
                Dim x As New XmlSerializer(GetType(T))
                ' Option Strict Off allows the Object returned by Deserialize to be assigned to T.
                Dim p27File As T = x.Deserialize(xrt)
                Return p27File
            End Using
        End Using
    End Function
End Module
