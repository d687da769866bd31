using System;

// The configuration class whose OPUS path OpusSP.UpdateBusiness1500To1743's stored procedure descriptions read:
// the folder the program runs from.
namespace BelreVik.Kylix.DB
{
	internal static class OpusDBconfigClass
	{
		internal static readonly string OPUSpath = AppDomain.CurrentDomain.BaseDirectory;
	}
}
