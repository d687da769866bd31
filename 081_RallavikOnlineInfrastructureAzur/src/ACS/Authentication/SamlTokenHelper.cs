/*
 * Builds a SAML 2.0 bearer assertion signed with a certificate's private key and serializes it, so
 * it can be exchanged at an access control token endpoint. CreateSamlToken checks the certificate.
 * GetSamlAssertionSignedWithCertificate builds the assertion with the thumbprint as subject and
 * the endpoint as audience. GetSaml2TokenString then writes it as XML, and the handler applies the
 * signature while writing.
 */
using System;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Xml;
using Microsoft.IdentityModel.SecurityTokenService;
using Microsoft.IdentityModel.Tokens.Saml2;
using Rallavik.Online.Infrastructure.Exceptions;

// ReSharper disable CheckNamespace

namespace Rallavik.Online.Infrastructure.Azure.ACS.Authentication
{
    public static class SamlTokenHelper
    {
        /// <summary>
        /// Creates a SAML token from the provided certificate for the provided endpoint.
        /// </summary>
        /// <param name="pCertificate">Certificate to use to sign the SAML token.</param>
        /// <param name="pEndpointUri">For ACS that should be a URI like https://{namespace}.accesscontrol.windows.net</param>
        /// <returns>String containing the SAML token.</returns>
        public static string CreateSamlToken(PrivateCertificate pCertificate, Uri pEndpointUri)
        {
            // Both failures throw CoreException rather than returning null; ACSAuthenticator tests
            // for a null certificate before calling here.
            if (pCertificate == null)
                throw new CoreException("No certificate loaded");
            // The certificate has to be an X509Certificate2 with a private key, since only that
            // key can sign the assertion.
            var x509Cert = pCertificate.RawCertificate as X509Certificate2;
            if (x509Cert == null || !x509Cert.HasPrivateKey)
                throw new CoreException("Certificate has no private key");
            return GetSaml2TokenString(GetSamlAssertionSignedWithCertificate(x509Cert.Thumbprint, pEndpointUri, x509Cert));
        }

        private static string GetSaml2TokenString(Saml2SecurityToken token)
        {
            XmlWriterSettings pSettings = new XmlWriterSettings();
            StringBuilder sb = new StringBuilder();
            // Omitting the XML declaration makes the output start at the assertion element, ready
            // to be placed in a form field.
            pSettings.OmitXmlDeclaration = true;
            using (XmlWriter writer = XmlWriter.Create(sb, pSettings))
            {
                new Saml2SecurityTokenHandler().WriteToken(writer, token);
                writer.Flush();
                return sb.ToString();
            }
        }

        private static Saml2SecurityToken GetSamlAssertionSignedWithCertificate(string nameIdentifierClaim, Uri endpointUri, X509Certificate2 certificate)
        {
            Saml2Assertion samlAssertion = new Saml2Assertion(new Saml2NameIdentifier(nameIdentifierClaim));
            Saml2Conditions pConditions = new Saml2Conditions();
            // Validity starts at the current UTC time, and a NotOnOrAfter of DateTime.MaxValue
            // sets no expiry.
            pConditions.NotBefore = DateTime.UtcNow;
            pConditions.NotOnOrAfter = DateTime.MaxValue;
            pConditions.AudienceRestrictions.Add(new Saml2AudienceRestriction(new Uri(endpointUri.ToString(), UriKind.RelativeOrAbsolute)));
            samlAssertion.Conditions = pConditions;
            Saml2Subject pSubject = new Saml2Subject();
            // Bearer confirmation means the holder of the token is accepted without any
            // proof-of-key step.
            pSubject.SubjectConfirmations.Add(new Saml2SubjectConfirmation(Saml2Constants.ConfirmationMethods.Bearer));
            pSubject.NameId = new Saml2NameIdentifier(nameIdentifierClaim);
            samlAssertion.Subject = pSubject;
            X509SigningCredentials pSigningCredentials = new X509SigningCredentials(certificate);
            samlAssertion.SigningCredentials = pSigningCredentials;
            return new Saml2SecurityToken(samlAssertion);
        }
    }
}
