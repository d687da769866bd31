/*
 * Plain data holder pairing a clinic Id with its Avdelingsnavn.
 */
namespace Rallavik.Kpr.Models
{
	public class Clinic
	{
		public string Id {get; set;}
		public string Avdelingsnavn {get; set;}
	}
}
