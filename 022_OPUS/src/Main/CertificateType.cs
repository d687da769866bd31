// For 032's BusinessUI and ExternalService/ctrlWebServiceTab: the kinds of certificate stored in column
// Certificate.CertificateType. The SQL gives two: 1, the business's client certificate (CertificateFetcher,
// BusinessFetcher), and 9, the HelseID key file with its authorization URL (GetHealthID); 033's online-booking
// CertificateType holds 1-8 for other services' certificates. No code gives the others: new values, the next free ones.
namespace OPUS.Main
{
    public enum CertificateType : short
    {
        ClientAuthentication = 1,
        SNKOK_AuthorizationURL = 9,
        PKCS12_standard = 10,
        PKCS12_CertificateLogin = 11,
        Maskinporten_AuthorizationURL = 12
    }
}
