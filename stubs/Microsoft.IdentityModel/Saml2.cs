// Stand-in for Windows Identity Foundation's SAML 2.0 token classes (Microsoft.IdentityModel.Tokens.Saml2) and
// X509SigningCredentials (Microsoft.IdentityModel.SecurityTokenService): only the members 081's SamlTokenHelper
// calls. Saml2SecurityTokenHandler.WriteToken writes the assertion (issuer, subject with its bearer confirmation,
// conditions with the audiences) and signs it enveloped (RSA-SHA1, exclusive C14N, the certificate in KeyInfo)
// with the signing certificate's private key.
using System;
using System.Collections.ObjectModel;
using System.Globalization;
using System.IdentityModel.Tokens;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;
using System.Xml;

namespace Microsoft.IdentityModel.SecurityTokenService
{
    public class X509SigningCredentials
    {
        public X509SigningCredentials(X509Certificate2 certificate)
        {
            Certificate = certificate;
        }

        public X509Certificate2 Certificate { get; }
    }
}

namespace Microsoft.IdentityModel.Tokens.Saml2
{
    using Microsoft.IdentityModel.SecurityTokenService;

    public static class Saml2Constants
    {
        public const string Namespace = "urn:oasis:names:tc:SAML:2.0:assertion";

        public static class ConfirmationMethods
        {
            public static readonly Uri Bearer = new Uri("urn:oasis:names:tc:SAML:2.0:cm:bearer");
        }
    }

    public class Saml2NameIdentifier
    {
        public Saml2NameIdentifier(string name)
        {
            Value = name;
        }

        public string Value { get; }
    }

    public class Saml2AudienceRestriction
    {
        public Saml2AudienceRestriction(Uri audience)
        {
            Audiences.Add(audience);
        }

        public Collection<Uri> Audiences { get; } = new Collection<Uri>();
    }

    public class Saml2Conditions
    {
        public DateTime? NotBefore { get; set; }
        public DateTime? NotOnOrAfter { get; set; }
        public Collection<Saml2AudienceRestriction> AudienceRestrictions { get; } = new Collection<Saml2AudienceRestriction>();
    }

    public class Saml2SubjectConfirmation
    {
        public Saml2SubjectConfirmation(Uri method)
        {
            Method = method;
        }

        public Uri Method { get; }
    }

    public class Saml2Subject
    {
        public Saml2NameIdentifier NameId { get; set; }
        public Collection<Saml2SubjectConfirmation> SubjectConfirmations { get; } = new Collection<Saml2SubjectConfirmation>();
    }

    public class Saml2Assertion
    {
        public Saml2Assertion(Saml2NameIdentifier issuer)
        {
            Issuer = issuer;
        }

        /// <summary>
        /// Id and IssueInstant are fixed when the assertion is constructed and have no setter in
        /// this stub, unlike WIF's Saml2Assertion, where both can be set.
        /// </summary>
        public string Id { get; } = "_" + Guid.NewGuid().ToString("N");
        public DateTime IssueInstant { get; } = DateTime.UtcNow;
        public Saml2NameIdentifier Issuer { get; }
        public Saml2Conditions Conditions { get; set; }
        public Saml2Subject Subject { get; set; }
        public X509SigningCredentials SigningCredentials { get; set; }
    }

    public class Saml2SecurityToken : SecurityToken
    {
        public Saml2SecurityToken(Saml2Assertion assertion)
        {
            Assertion = assertion;
        }

        public Saml2Assertion Assertion { get; }
        public override string Id => Assertion.Id;
        public override ReadOnlyCollection<SecurityKey> SecurityKeys => new ReadOnlyCollection<SecurityKey>(new SecurityKey[0]);
        public override DateTime ValidFrom => Assertion.Conditions?.NotBefore ?? Assertion.IssueInstant;
        public override DateTime ValidTo => Assertion.Conditions?.NotOnOrAfter ?? DateTime.MaxValue;
    }

    public class Saml2SecurityTokenHandler
    {
        public void WriteToken(XmlWriter writer, SecurityToken token)
        {
            // In this stub, a token that is not a Saml2SecurityToken fails this cast with an
            // InvalidCastException, whereas WIF's handler throws an ArgumentException for it.
            var assertion = ((Saml2SecurityToken)token).Assertion;
            var document = new XmlDocument { PreserveWhitespace = true };
            var root = Append(document, document, "Assertion");
            root.SetAttribute("ID", assertion.Id);
            root.SetAttribute("Version", "2.0");
            root.SetAttribute("IssueInstant", Time(assertion.IssueInstant));
            Append(document, root, "Issuer").InnerText = assertion.Issuer.Value;
            if (assertion.Subject != null)
            {
                var subject = Append(document, root, "Subject");
                if (assertion.Subject.NameId != null)
                    Append(document, subject, "NameID").InnerText = assertion.Subject.NameId.Value;
                foreach (var confirmation in assertion.Subject.SubjectConfirmations)
                    Append(document, subject, "SubjectConfirmation").SetAttribute("Method", confirmation.Method.OriginalString);
            }
            if (assertion.Conditions != null)
            {
                var conditions = Append(document, root, "Conditions");
                if (assertion.Conditions.NotBefore.HasValue)
                    conditions.SetAttribute("NotBefore", Time(assertion.Conditions.NotBefore.Value));
                if (assertion.Conditions.NotOnOrAfter.HasValue)
                    conditions.SetAttribute("NotOnOrAfter", Time(assertion.Conditions.NotOnOrAfter.Value));
                foreach (var restriction in assertion.Conditions.AudienceRestrictions)
                {
                    var element = Append(document, conditions, "AudienceRestriction");
                    foreach (var audience in restriction.Audiences)
                        Append(document, element, "Audience").InnerText = audience.OriginalString;
                }
            }
            if (assertion.SigningCredentials != null)
                Sign(root, assertion);
            root.WriteTo(writer);
            // The caller reads what was written before it disposes the writer.
            writer.Flush();
        }

        private static void Sign(XmlElement root, Saml2Assertion assertion)
        {
            var certificate = assertion.SigningCredentials.Certificate;
            var signed = new SignedXml(root) { SigningKey = certificate.PrivateKey };
            signed.SignedInfo.CanonicalizationMethod = SignedXml.XmlDsigExcC14NTransformUrl;
            // The signature is always RSA-SHA1 here, whatever the credentials, while WIF's
            // X509SigningCredentials built from a certificate alone defaults to RSA-SHA256.
            signed.SignedInfo.SignatureMethod = "http://www.w3.org/2000/09/xmldsig#rsa-sha1";
            var reference = new Reference("#" + assertion.Id);
            reference.AddTransform(new XmlDsigEnvelopedSignatureTransform());
            reference.AddTransform(new XmlDsigExcC14NTransform());
            signed.AddReference(reference);
            signed.KeyInfo = new KeyInfo();
            signed.KeyInfo.AddClause(new KeyInfoX509Data(certificate));
            signed.ComputeSignature();
            // The signature follows the Issuer, where the SAML 2.0 schema places it.
            root.InsertAfter(root.OwnerDocument.ImportNode(signed.GetXml(), true), root.FirstChild);
        }

        private static XmlElement Append(XmlDocument document, XmlNode parent, string name)
        {
            var element = document.CreateElement("saml", name, Saml2Constants.Namespace);
            parent.AppendChild(element);
            return element;
        }

        private static string Time(DateTime time) =>
            (time == DateTime.MaxValue ? time : time.ToUniversalTime()).ToString("yyyy-MM-ddTHH:mm:ss.fffZ", CultureInfo.InvariantCulture);
    }
}
