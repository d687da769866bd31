/*
 * Wraps the outcome of a certificate lookup in three forms: a default "continue" result, a
 * stopping error result, or a short-lived signed token built from a certificate. Only the
 * certificate constructor sets Token, and it leaves ErrorMessage null.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography.X509Certificates;
using Microsoft.IdentityModel.JsonWebTokens;
using Microsoft.IdentityModel.Tokens;

namespace Rallavik.Service.Domain.Features.Pki;

public class PkiResult
{
    /// <summary>
    /// Continue is true, but ErrorMessage still holds the localized "no valid certificate" text and
    /// Token stays null.
    /// </summary>
    public PkiResult()
    {
        this.Continue = true;
        this.ErrorMessage = Rallavik.Service.i18n.Pki.Login_NoValidCertificate;
    }

    public PkiResult(string errorMessage)
    {
        this.Continue = false;
        this.ErrorMessage = errorMessage;
    }

    /// <summary>
    /// The certificate must carry an RSA public key for the export, and its private key, because
    /// the token is signed with it.
    /// </summary>
    public PkiResult(X509Certificate2 certificate)
    {
        this.Continue = true;

        // Use the RSA public key from the certificate
        using var rsa = certificate.GetRSAPublicKey();

        // Export as RSAParameters
        var rsaParams = rsa.ExportParameters(false); // false = public key only

        // One timestamp is shared by IssuedAt, NotBefore and Expires, so the token is valid for
        // exactly two minutes from creation.
        var created = DateTime.UtcNow;

        // The RSA modulus and exponent go into the token header as base64url, and the token is
        // signed with RS512 using the certificate key.
        var jwt = new JsonWebTokenHandler().CreateToken(new SecurityTokenDescriptor
        {
            Issuer = "opusdental-cloudconnect",
            Expires = created.AddMinutes(2),
            IssuedAt = created,
            NotBefore = created,
            SigningCredentials = new SigningCredentials(
                    new X509SecurityKey(certificate),
                    SecurityAlgorithms.RsaSha512Signature),
            AdditionalHeaderClaims = new Dictionary<string, object>()
            {
                { "n", Base64UrlEncoder.Encode(rsaParams.Modulus)},
                { "e", Base64UrlEncoder.Encode(rsaParams.Exponent)}
            },
            TokenType = "JOSE"
        });

        this.Token = jwt;
    }

    public bool Continue { get; }
    public string Token { get; }
    public string ErrorMessage { get; }



}
