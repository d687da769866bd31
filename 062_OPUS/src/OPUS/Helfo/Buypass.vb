Imports System.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml

Namespace OPUS.Helfo
    Public Class BuyPass
        ''' <summary>
        ''' Uses the same selection rules as CertMgr. Callers cast the result to X509Certificate2,
        ''' which holds because it comes from an X509Certificate2Collection.
        ''' </summary>
        Private Function getCertificate() As X509Certificate

            Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
            store.Open(OpenFlags.OpenExistingOnly)

            Dim certificates = store.Certificates

            store.Close()

            certificates = certificates.Find(X509FindType.FindByTimeValid, Date.Now, True)
            certificates = certificates.Find(X509FindType.FindByIssuerName, "Buypass Class 3", True)
            certificates = certificates.Find(X509FindType.FindByKeyUsage, X509KeyUsageFlags.NonRepudiation, True)

            If certificates.Count > 1 Then
                certificates = X509Certificate2UI.SelectFromCollection(certificates, "Select certificate", "Please select signing certificate", X509SelectionFlag.SingleSelection)
            End If

            If certificates.Count = 0 Then
                Return Nothing
            Else
                Return certificates(0)
            End If

        End Function

        ''' <summary>
        ''' Appends an enveloped signature under the root element of the caller's own document and
        ''' returns that same document. Returns Nothing when there is no usable certificate or
        ''' signing throws.
        ''' </summary>
        Public Function SignBuypass(ByVal doc As System.Xml.XmlDocument) As XmlDocument


            Dim returnDoc As System.Xml.XmlDocument = Nothing


            'declare a new SignedXml object
            Dim signed As System.Security.Cryptography.Xml.SignedXml

            'Instantiate the new SignedXml object
            'Fill it with the proper information
            'Sign it with SignDocument
            Dim bytesToSign As Byte() = {49, 50, 51, 52, 53, 54}
            Dim byteSignature As Byte()


            Dim cert As X509Certificate2 = DirectCast(Me.getCertificate, X509Certificate2)

            doc.PreserveWhitespace = False

            If cert IsNot Nothing AndAlso cert.HasPrivateKey Then


                Dim rsa As RSACryptoServiceProvider = cert.PrivateKey
                Dim x509data As X509IssuerSerial

                'create our signedXml
                Try
                    signed = New SignedXml(doc)

                    'Tell it what to sign it with
                    signed.SigningKey = cert.PrivateKey

                    'Create a reference
                    Dim reference As New Reference

                    'This string should be blank
                    reference.Uri = ""


                    'This transform should be for re-creating the proper represenation of the signed info
                    Dim env As New XmlDsigEnvelopedSignatureTransform
                    ' The enveloped transform leaves the Signature element out of the digest, so
                    ' appending it to the signed document afterwards keeps the digest valid.
                    reference.AddTransform(env)

                    'This should be the default canonicalization method
                    Dim c14n As New XmlDsigC14NTransform
                    reference.AddTransform(c14n)

                    ' An empty Uri covers the whole document, so any change to doc after
                    ' ComputeSignature breaks verification.
                    signed.AddReference(reference)

                    'We need to add keyinfo to this signature for it to be of use
                    Dim keyInfo As New KeyInfo
                    Dim x509Keydata As New KeyInfoX509Data(cert)

                    'Need to add some information about the private key.
                    Dim rsakeyval As New RSAKeyValue(cert.PrivateKey)


                    'Add our serial number and issuer, and add it to the KeyInfo 
                    'object
                    x509data.IssuerName = cert.IssuerName.Name.ToString()
                    x509data.SerialNumber = cert.SerialNumber.ToString()
                    ' The certificate and RSA public key go into KeyInfo so a verifier can check
                    ' the signature without looking up the key elsewhere. RSAKeyValue writes only
                    ' the public modulus and exponent.
                    keyInfo.AddClause(x509Keydata)
                    keyInfo.AddClause(rsakeyval)

                    'Now add the keyinfo to teh signature
                    signed.KeyInfo = keyInfo


                    'Now create the signed xml
                    signed.ComputeSignature()

                    ' GetXml returns an element owned by another XmlDocument, so it must be
                    ' imported before it can be appended.
                    doc.DocumentElement.AppendChild(doc.ImportNode(signed.GetXml, True))


                    Dim PIandCom As XmlDeclaration = TryCast(doc.FirstChild, XmlDeclaration)

                    returnDoc = doc

                Catch ex As Exception
                    'any exception related to the signing process should be handled here
                    returnDoc = Nothing


                End Try

            End If

            ' Nothing can mean either that no certificate had a private key or that signing
            ' failed.
            Return returnDoc

        End Function


        ''' <summary>
        ''' Signs a copy and leaves the caller's document unchanged. Returns Nothing only when no
        ''' certificate matches.
        ''' </summary>
        Public Function SignDocument(ByVal doc As System.Xml.XmlDocument) As String


            Dim returnDoc As System.Xml.XmlDocument = Nothing

            Dim cert As X509Certificate2 = DirectCast(Me.getCertificate, X509Certificate2)

            returnDoc = New System.Xml.XmlDocument
            returnDoc.PreserveWhitespace = False
            ' With no resolver, external DTDs and entities are not fetched while the copy loads.
            returnDoc.XmlResolver = Nothing
            ' Loading the copy without preserved whitespace drops insignificant whitespace before
            ' digesting. The returned text is exactly what the signature covers.
            returnDoc.LoadXml(doc.OuterXml)

            If cert IsNot Nothing Then
                If cert.HasPrivateKey Then
                    'create our signedXml object
                    Dim signed As New SignedXml(returnDoc)
                    'Tell it what to sign it with
                    signed.SigningKey = cert.PrivateKey
                    'Create a reference
                    Dim reference As New Reference
                    'This string should be blank
                    reference.Uri = ""
                    'This transform should be for re-creating the proper represenation of the signed info
                    Dim env As New XmlDsigEnvelopedSignatureTransform
                    reference.AddTransform(env)
                    'This should be the default canonicalization method
                    Dim c14n As New XmlDsigC14NTransform
                    reference.AddTransform(c14n)
                    signed.AddReference(reference)

                    'We need to add keyinfo to this signature for it to be of use
                    Dim keyInfo As New KeyInfo
                    Dim keyData As New KeyInfoX509Data(cert)

                    'Need to add some information about the private key.
                    Dim keyValue As New RSAKeyValue(cert.PrivateKey)

                    'Add our serial number and issuer, and add it to the KeyInfo object
                    Dim x509 As X509IssuerSerial
                    x509.IssuerName = cert.IssuerName.Name.ToString()
                    x509.SerialNumber = cert.SerialNumber.ToString()
                    keyInfo.AddClause(keyData)
                    keyInfo.AddClause(keyValue)
                    'Now add the keyinfo to teh signature
                    signed.KeyInfo = keyInfo

                    'Now create the signed xml
                    signed.ComputeSignature()

                    returnDoc.DocumentElement.AppendChild(returnDoc.ImportNode(signed.GetXml(), True))
                End If

                ' When the certificate has no private key, this returns the copy unsigned.
                Return returnDoc.OuterXml.ToString

            End If

            Return Nothing


        End Function
    End Class
End Namespace
