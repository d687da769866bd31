/*
 * Bit flags for database builds; combined members such as InternalNorway set two bits.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
	using System;

	[Flags]
	public enum RallavikDatabaseBuild
	{
		None = 0,
		Default = 1 << 0,
		Internal = 1 << 1,
		Norway = 1 << 2,
		InternalNorway = Internal | Norway,
		Sweden = 1 << 3,
		InternalSweden = Internal | Sweden,
		Denmark = 1 << 4,
		Finland = 1 << 5,
		Iceland = 1 << 6,
		/// <summary>
		/// Databases used for testing by Rallavik.
		/// </summary>
		RallavikTesting = 1 << 7,
		/// <summary>
		/// 0x7fff sets the low 15 bits, which covers every single-bit member.
		/// </summary>
		General = 0x7fff
	}
}
