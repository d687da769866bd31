/*
 * Plain data holder for a patient's Personid, Fodselsnr, Dnr and Dufnr strings.
 */
namespace Rallavik.Kpr.Models
{
	public class Patient
	{
		public string Personid {get; set;}
		public string Fodselsnr {get; set;}
		public string Dnr {get; set;}
		public string Dufnr {get; set;}
	}
}
