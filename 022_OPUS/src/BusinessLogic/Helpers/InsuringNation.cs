using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Helpers
{
	// A nation whose social security institution can issue a
	// document, with its category.
	public class InsuringNation
	{
		public InsuringNation(string code, string name, InsuringNationCategory category)
		{
			Code = code;
			Name = name;
			Category = category;
		}

		public string Code { get; private set; }
		public string Name { get; private set; }
		public InsuringNationCategory Category { get; private set; }

		/// <summary>
		/// Nordic covers exactly two categories: the Scandinavian agreement and the Nordic
		/// convention. Any other category, EEA included, is not Nordic.
		/// </summary>
		public bool IsNordic
		{
			get
			{
				return Category == InsuringNationCategory.ScandinavianAgreement
					|| Category == InsuringNationCategory.NordicConvention;
			}
		}
	}
}
