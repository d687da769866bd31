/*
 * String constants for tooth handling: a marker for all teeth, two surface error messages and
 * seven codes whose values equal their names.
 */
namespace OPUS.BusinessLogic.Const
{
	/// <summary>
	/// Holds String constants related to Tooths.
	/// </summary>
	public class ToothConst
	{
		public const string ALL_TEETH = "All";
		public const string MATERIAL_ERROR = "Material not possible on this surface.";
		public const string VISIBILITY_ERROR = "Visibility not possible on this surface.";

		/// <summary>
		/// Each code's value equals its constant name, so the stored string and the identifier read
		/// the same.
		/// </summary>
		public const string CARIES = "CARIES";
		public const string DEFECT = "DEFECT";
		public const string FRACTURE = "FRACTURE";
		public const string DIAGNOSIS1 = "DIAGNOSIS1";
		public const string DIAGNOSIS2 = "DIAGNOSIS2";
		public const string ENDO = "ENDO";
		public const string ENDO2 = "ENDO2";
	}
}
