/*
 * Plain data holder pairing TannId and TannflateId, referenced by Diagnosis and Procedure.
 */
namespace Rallavik.Kpr.Models
{
	public class ToothAnatomy
	{
		public string TannId { get; set; }
		public string TannflateId { get; set; }
	}
}
