using System;

// The configuration class whose OPUS path OpusSP.87's stored procedure descriptions read; stood nowhere:
// written from that use (the folder the program runs from).
namespace BelreVik.Kylix.DB
{
	internal static class OpusDBconfigClass
	{
		internal static readonly string OPUSpath = AppDomain.CurrentDomain.BaseDirectory;
	}
}
