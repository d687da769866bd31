namespace Rallavik.Online.OnlineBooking.Enums
{
    using System.ComponentModel.DataAnnotations;

    using Rallavik.i18n;

    public enum APIPermission
	{
		/// <summary>
		/// Values are implicit: Economy is 2 up to SwedishSIO at 7, and Bi is explicitly 8.
		/// </summary>
		Public = 0x1,
		Economy,
		Journal,
		Health,
		Guardian,
		ArrivalRegistry,
		SwedishSIO,
		Bi = 8,

		/// <summary>
		/// Evtafen is 100, Optin 101, HelseNorge 102 and ToothInsurance 103. Inserting a member
		/// shifts the ones after it.
		/// </summary>
		Evtafen = 100,
		/// <summary>
		/// Optin is displayed under the resource name MobilePay.
		/// </summary>
		[Display(ResourceType = typeof(Resource), Name = "MobilePay")]
		Optin,
		HelseNorge,
		ToothInsurance
	}
}
