' Picks a current-user signing certificate, signs a fixed byte array with its private key using
' SHA-1, then turns the signature bytes and the issuer's raw name bytes into strings, one
' character per byte. getCertificate narrows the candidates, and SignUsingSmartCard acts only on
' what it returns.
Imports System.Xml.XPath
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml

Namespace OPUS.Helfo
    Class CertMgr
        Private Function getCertificate() As X509Certificate2
            Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
            store.Open(OpenFlags.OpenExistingOnly)
            Dim certificates = store.Certificates

            store.Close()

            ' Each Find works on the result of the previous one, so a certificate must be
            ' time-valid, from the named issuer and allow non-repudiation.
            certificates = certificates.Find(X509FindType.FindByTimeValid, Date.Now, True)
            certificates = certificates.Find(X509FindType.FindByIssuerName, "Buypass Class 3", True)
            certificates = certificates.Find(X509FindType.FindByKeyUsage, X509KeyUsageFlags.NonRepudiation, True)

            ' The dialog appears only for two or more matches; a cancelled dialog gives an empty
            ' collection and so Nothing.
            If certificates.Count > 1 Then
                certificates = X509Certificate2UI.SelectFromCollection(certificates, "Select certificate", "Please select signing certificate", X509SelectionFlag.SingleSelection)
            End If

            If certificates.Count = 0 Then
                Return Nothing
            Else
                Return certificates(0)
            End If

        End Function

        Public Sub SignUsingSmartCard()


            Dim bytesToSign As Byte() = {49, 50, 51, 52, 53, 54}

            Dim byteSignature As Byte()


            Dim certificate As X509Certificate2 = Me.getCertificate

            If certificate IsNot Nothing AndAlso certificate.HasPrivateKey Then
                ' The DirectCast throws InvalidCastException unless the private key is an
                ' RSACryptoServiceProvider.
                byteSignature = DirectCast(certificate.PrivateKey, RSACryptoServiceProvider).SignData(bytesToSign, New SHA1CryptoServiceProvider)

                Dim i As Integer
                Dim s As String

                s = ""
                For i = 0 To byteSignature.Length - 1
                    ' Each byte becomes the character with the same code; for example, 65 gives
                    ' "A".
                    s = s & ChrW(byteSignature(i))
                Next

                s = ""
                For i = 0 To certificate.IssuerName.RawData.Length - 1
                    s = s & ChrW(certificate.IssuerName.RawData(i))
                Next


            End If

        End Sub
    End Class
End Namespace
