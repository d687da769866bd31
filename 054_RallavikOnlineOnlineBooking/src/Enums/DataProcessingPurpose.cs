/*
 * Processing purposes, named in the GDPR text of audit records.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
	public enum DataProcessingPurpose
	{
		InternetTimeBooking = 0,
		API
	}
}
