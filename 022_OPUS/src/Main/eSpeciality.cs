using System;

namespace OPUS.Main
{	
	/// <summary>
	/// Flags: specialities combine bitwise, e.g. OralSurgery | Orthodontics = 3.
	/// </summary>
	[Serializable]     
	[Flags]
	public enum eSpeciality
	{ 
		None = 0,
		OralSurgery = 1,
		Orthodontics = 2,
		Inlay = 4,
		Periodontics = 8,
		Cariology = 16,
		Radiology = 32,
		Endodontics = 64,
		// 007's modFinsk (Finnish specialist rates) names the specialities as the Finnish licence does: maxillofacial
		// surgery is OralSurgery and orthodontics Orthodontics under other names; oral medicine, paedodontics,
		// physiotherapy, prosthodontics and implantology have no bit in any other code: new bits.
		eMaxfac = OralSurgery,
		eOrt = Orthodontics,
		eOral = 128,
		ePedaodonti = 256,
		eFysioterapeut = 512,
		eProthodonti = 1024,
		eImplantat = 2048,
		// 032's CustomerUI (the specialist customer card's speciality boxes) names prosthodontics and radiology so.
		OralProsthetics = eProthodonti,
		OralRadiology = Radiology

	};
}
