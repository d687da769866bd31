/*
 * Internal cursor contract for a treatment claim message. TargetBehandlerKrav selects the claim
 * root. TargetNextEnkeltregning, TargetPatient and TargetBehandling move onto single bills, the
 * patient and the treatment, and matching Add and Get methods write or read fields at the current
 * position. Diagnoses, tariff lines and teeth repeat, so they are read with bool-returning
 * GetNext* calls. Many dates, counts and amounts are nullable, so an absent value can be null
 * rather than zero.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.Interfaces
{
	using System;
	
	interface IBehandlerKravHandler
	{
		void TargetBehandlerKrav();
		
		/// <summary>
		/// fakestring and fakestring2 are optional, so callers may pass only praksisType and konto.
		/// </summary>
		void CreateBehandlerKrav( string praksisType, string konto, string fakestring="", string fakestring2="" );
		void GetBehandlerKrav( out string praksisType, out string konto );
		
		/// <summary>
		/// Amounts come with a separate unit string; the same pairing recurs for egenandelHonorar,
		/// refusjon and the takst verdi.
		/// </summary>
		void AddKrav( int antallRegninger, double sumKravSamlet, string sumKravSamletUnit );
		void GetKrav( out int antallRegninger, out double sumKravSamlet, out string sumKravSamletUnit );
		
		bool TargetNextEnkeltregning();
		void AddEnkeltregningTarget( string guid, bool? kreditering, string regningNr, DateTime? datoTid, string merknad ); 
		void GetEnkeltregning( out string guid, out bool? kreditering, out string regningNr, out DateTime? datoTid, out string merknad );
		
		bool TargetPatient();
		void AddPatientTarget( string familyName, string middleName, string givenName, string sex, string nationality, string ident, string identType, string identTypeKodeverk, DateTime? dateOfBirth, string arbeidstagerNorge, string phone );
		void GetPatient( out string familyName, out string middleName, out string givenName, out string sex, out string nationality, out string ident, out string identType, out string identTypeKodeverk, out DateTime? dateOfBirth, out string arbeidstagerNorge, out string phone );
		
		bool TargetBehandling();
		/// <summary>
		/// Coded fields such as moderasjonskode and behandlingsform each have a DN companion
		/// parameter, passed in next to the code.
		/// </summary>
		void AddBehandlingTarget( string kodeEgenandel, string tilsagnTK, string sykdomListepunkt, DateTime? henvisningsDato, string henvisningsId, DateTime? operasjonsDato, int? behandlingsNr, string relatertBehandler, string moderasjonskode, string moderasjonskodeDN, string behandlingsform, string behandlingsformDN, double? egenandelHonorar, string egenandelHonorarUnit, double? refusjon, string refusjonUnit);
		void GetBehandling( out string kodeEgenandel, out string tilsagnTK, out string sykdomListepunkt, out DateTime? henvisningsDato, out string henvisningsId, out DateTime? operasjonsDato, out int? behandlingsNr, out string relatertBehandler, out string moderasjonskode, out string moderasjonskodeDN, out string behandlingsform, out string behandlingsformDN, out double? egenandelHonorar, out string egenandelHonorarUnit, out double refusjon, out string refusjonUnit);
		
		void AddDiagnose( string diagnose, string diagnoseKodeverk );
		/// <summary>
		/// One AddDiagnose overload adds a diagnoseDN, but GetNextDiagnose returns only the code
		/// and its kodeverk.
		/// </summary>
		void AddDiagnose( string diagnose, string diagnoseDN, string diagnoseKodeverk );
		/// <summary>
		/// A referral diagnose is added through its own method, yet it takes the same
		/// diagnoseKodeverk parameter as an ordinary diagnose.
		/// </summary>
		void AddHenvisningsDiagnose( string henvisningsDiagnose, string diagnoseKodeverk );
		bool GetNextDiagnose( out string diagnose, out string diagnoseKodeverk );
		
		void AddBetaltEgenandel( bool korrigering, bool erBetalt );
		/// <summary>
		/// Besides the two flags, GetBetaltEgenandel returns a bool of its own.
		/// </summary>
		bool GetBetaltEgenandel( out bool korrigering, out bool erBetalt );
		
		/// <summary>
		/// EEA validity is a nullable pair, eeaGyldighetFra and eeaGyldighet, so either end may be
		/// left null.
		/// </summary>
		void AddEEA( string eeaDok, string eeaDokDn, string eeaCardId, string eeaId, string eeaTrygdekontorNavn, string eeaTrygdekontorNr, DateTime? eeaGyldighetFra, DateTime? eeaGyldighet );
		bool GetEEA( out string eeaDok, out string eeaDokdn, out string eeaCardId, out string eeaId, out string eeaTrygdekontorNavn, out string eeaTrygdekontorNr, out DateTime? eeaGyldighetFra, out DateTime? eeaGyldighet );
		
		/// <summary>
		/// Each tariff line carries a value with its unit, a code and a count in antall.
		/// </summary>
		void AddTakst( double verdi, string verdiUnit, string kode, int antall );
		bool GetNextTakst( out double verdi, out string verdiUnit, out string kode, out int antall );
		
		void AddTann( string tann, string tannDN );
		bool GetNextTann( out string tann, out string tannDN);
	}
}
