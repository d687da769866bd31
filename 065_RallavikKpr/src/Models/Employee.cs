/*
 * Plain data holder for an employee's Helsepersonid, Hprnr and Profesjonstype values.
 */
namespace Rallavik.Kpr.Models
{
	public class Employee
	{
		public string Helsepersonid {get; set;}
		public int Hprnr {get; set;}
		public string Profesjonstype {get; set;}
	}
}
