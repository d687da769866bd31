using System;
using System.Diagnostics.CodeAnalysis;
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest
{
  /// <summary>
  /// message handler for version SysvakHendelseRequest_v1.0
  /// </summary>
  public class SysvakHendelseRequestHandler : SysvakHandlerBase, ISysvakHendelseRequest
  {
    #region Constructors
    /// <summary>
    /// The single message tree this handler edits and reads; every target method walks from it. It
    /// is set once, by a constructor, and never replaced.
    /// </summary>
    private readonly Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.HendelseRequest _hendelserequest;

    /// <summary>
    /// Instantiate a new SysvakHendelseRequest message of version v1.0
    /// </summary>
    public SysvakHendelseRequestHandler(
    )
    {
      // A fresh, empty root. Vaksinand and Hendelse stay null until AddVaksinandTarget and
      // AddHendelseTarget create them.
      _hendelserequest = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.HendelseRequest();
    }

    /// <summary>
    /// <para>Instantiate a SysvakHendelseRequest message version v1.0 from a stream An XML document</para>
    /// </summary>
    /// <param name="xmlStream">Stream An XML document</param>
    /// <param name="verifySchema">Set to true to verify against schema</param>
    public SysvakHendelseRequestHandler(Stream xmlStream, bool verifySchema)
    {
      // Passes false as the third argument to the base deserializer. A null result is caught by
      // the push on the next line, which throws MandatoryTagMissingException.
      _hendelserequest = DeserializeMessage<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.HendelseRequest>(xmlStream, verifySchema, false);
      // Leaves the root on the target stack, so getters can run straight after loading without
      // calling TargetHendelseRequest first.
      PushHendelseRequest();
    }
    #endregion Constructors

    /// <summary>
    /// <para>Write the (possibly modified) xml document to a file. Parent path must already exist</para>
    /// </summary>
    /// <param name="stream">MemoryStream Stream containing an XML document, i.e. the format returned by CreateXmlStream</param>
    /// <param name="filename">string A valid path and filename including extension</param>
    public void WriteToFile(MemoryStream stream, string filename)
    {
      // FileMode.Create truncates an existing file. A missing parent directory throws here,
      // because nothing creates it.
      using (FileStream file = new FileStream(filename, FileMode.Create, FileAccess.Write))
      {
        // WriteTo copies the whole buffer whatever the stream's current Position, so the caller
        // does not need to rewind first.
        stream.WriteTo(file);
        file.Flush();
      }
    }

    #region Roots

    /// <summary>
    /// Pushes the root Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.HendelseRequest onto the target stack. Can be accessed using GetTarget()
    /// </summary>
    /// <returns>Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.HendelseRequest root node</returns>
    protected Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.HendelseRequest PushHendelseRequest()
    {
      // Every navigation method starts here, so a null root always fails with the same exception
      // type.
      if (_hendelserequest == null)
      {
        throw new MandatoryTagMissingException("HendelseRequest");
      }

      // Pushes on top of whatever is already on the stack; it does not clear it. Repeated target
      // calls therefore stack up roots. Only TargetHendelseRequest starts from an empty stack.
      TargetStack.Push(_hendelserequest);
      return _hendelserequest;
    }
    #endregion

    #region MessageHandlerBase overrides and target methods
    /// <summary>
    /// <para>Clears the target stack and pushes the HendelseRequest root node onto it</para>
    /// </summary>
    public void TargetHendelseRequest()
    {
      // The clear comes before the null check, so the stack is left empty even when the check
      // throws.
      TargetStack.Clear();
      if (_hendelserequest == null)
      {
        throw new MandatoryTagMissingException("HendelseRequest");
      }

      TargetStack.Push(_hendelserequest);
    }

    /// <summary>
    /// <para>Check whether Vaksinand is Ident or UtenIdent</para>
    /// </summary>
    /// <param name="vaksinandIdent">out bool - Vaksinand/VaksinandIdent</param>
    /// <param name="vaksinandUtenIdent">out bool - Vaksinand/VaksinandUtenIdent</param>
    public void TargetVaksinand(out bool vaksinandIdent, out bool vaksinandUtenIdent)
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.HendelseRequest root = PushHendelseRequest();
      // The push happens before the null check. When Vaksinand is missing, the exception is thrown
      // after PushTarget has already been given the null value.
      PushTarget(root.__Vaksinand);
      if (root.__Vaksinand == null)
      {
        throw new Exception("target.Vaksinand is null");
      }

      // Both flags may be true, or both false, in a loaded document; nothing here enforces the
      // Ident/UtenIdent choice.
      vaksinandIdent = root.__Vaksinand.__VaksinandIdent != null;
      vaksinandUtenIdent = root.__Vaksinand.__VaksinandUtenIdent != null;
    }

    /// <summary>
    /// Replaces any existing Vaksinand and everything under it, then makes the new node the current
    /// target.
    /// </summary>
    public void AddVaksinandTarget(
    )
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.HendelseRequest root = PushHendelseRequest();
      root.__Vaksinand = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Vaksinand();
      PushTarget(root.__Vaksinand);
    }

    /// <summary>
    /// <para>Sets VaksinandIdent data and type</para>
    /// </summary>
    /// <param name="id">string - Vaksinand/VaksinandIdent/Id. Identifikatorkode</param>
    /// <param name="idType">string - Vaksinand/VaksinandIdent/TypeId/@V. Typen  identifikatorkode. to ikke smittevernsaker skal være unike i hele landet (i Norge).  Norsk helsenett og helseforetakene som har behov for å alltid kunne identifisere saken i enda større grad, kan vurdere å ta i bruk helt unike saks-identifikatorer (GUID osv)  Referanse: kodeverk "PasientID"; "Unik sykehusinternt pasientnr" (=1) og "Unikt pasientnr i Norge" (=2).   Er det noe annet land som er innvolvert kan det være aktuelt med flere andre muligheter   Endring av typen i ettertid er i seg selv en endring av pasienten som ikke kan håndteres idag. Lage ny pasient (ekstern) eller eventuelt endre den interne feltverdien for 'typeid'</param>
    /// <param name="idKodeverk">string - Vaksinand/VaksinandIdent/TypeId/@S. Kodeverk som mottaker har knyttet typen til</param>
    public void AddVaksinandIdent(string id, string idType, string idKodeverk)
    {
      // Requires a Vaksinand on top of the stack, so call TargetVaksinand or AddVaksinandTarget
      // first. Any existing VaksinandUtenIdent is left in place.
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Vaksinand tempTarget = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Vaksinand>();
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident __VaksinandIdent = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident();
      __VaksinandIdent.Id = id;
      // GetCV takes the code system first and the value second, which is the reverse of this
      // method's parameter order.
      __VaksinandIdent.TypeId = GetCV(idKodeverk, idType);
      tempTarget.__VaksinandIdent = __VaksinandIdent;
    }

    /// <summary>
    /// <para>Gets VaksinandIdent data and type</para>
    /// </summary>
    /// <param name="id">string - Vaksinand/VaksinandIdent/Id. Identifikatorkode</param>
    /// <param name="idType">string - Vaksinand/VaksinandIdent/TypeId/@V. Typen  identifikatorkode. to ikke smittevernsaker skal være unike i hele landet (i Norge).  Norsk helsenett og helseforetakene som har behov for å alltid kunne identifisere saken i enda større grad, kan vurdere å ta i bruk helt unike saks-identifikatorer (GUID osv)  Referanse: kodeverk "PasientID"; "Unik sykehusinternt pasientnr" (=1) og "Unikt pasientnr i Norge" (=2).   Er det noe annet land som er innvolvert kan det være aktuelt med flere andre muligheter   Endring av typen i ettertid er i seg selv en endring av pasienten som ikke kan håndteres idag. Lage ny pasient (ekstern) eller eventuelt endre den interne feltverdien for 'typeid'</param>
    /// <param name="idKodeverk">string - Vaksinand/VaksinandIdent/TypeId/@S. Kodeverk som mottaker har knyttet typen til</param>
    public void GetVaksinandIdent(out string id, out string idType, out string idKodeverk)
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Vaksinand tempTarget = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Vaksinand>();
      // A missing ident yields three nulls rather than an exception, unlike GetOmsorgspersonIdent
      // and GetDokumentasjonIdent.
      if (tempTarget.__VaksinandIdent != null)
      {
        id = tempTarget.__VaksinandIdent.Id;
        idType = GetCVValue(tempTarget.__VaksinandIdent.TypeId);
        idKodeverk = GetCVKodeverk(tempTarget.__VaksinandIdent.TypeId);
      }
      else
      {
        id = null;
        idType = null;
        idKodeverk = null;
      }
    }

    /// <summary>
    /// When VaksinandUtenIdent is absent, nothing is pushed and the Vaksinand stays the current
    /// target. Later VaksinandUtenIdent getters then fail on the type lookup.
    /// </summary>
    public void TargetVaksinandUtenIdent(
    )
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Vaksinand tempTarget = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Vaksinand>();
      if (tempTarget.__VaksinandUtenIdent != null)
      {
        var temp = tempTarget.__VaksinandUtenIdent;
        PushTarget(temp);
      }
    }

    /// <summary>
    /// <para>Sets VaksinandUtenIdent basic data</para>
    /// </summary>
    /// <param name="fodselsdato">DateTime - Vaksinand/VaksinandUtenIdent/Fodselsdato. Fødselstidspunkt</param>
    /// <param name="kjonn">string - Vaksinand/VaksinandUtenIdent/Kjonn/@V. Kjønn.  Eksempel på koder: 'M' for Mann 'K' for Kvinne</param>
    /// <param name="fornavn">string - Vaksinand/VaksinandUtenIdent/Fornavn. Fornavn</param>
    /// <param name="mellomnavn">string - Vaksinand/VaksinandUtenIdent/Mellomnavn. Mellomnavn</param>
    /// <param name="etternavn">string - Vaksinand/VaksinandUtenIdent/Etternavn. Etternavn</param>
    public void AddVaksinandUtenIdentTarget(DateTime fodselsdato, string kjonn, string fornavn, string mellomnavn, string etternavn)
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Vaksinand tempTarget = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Vaksinand>();
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent __VaksinandUtenIdent = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent();
      // Goes through the property rather than the field so that __FodselsdatoSpecified is set as
      // well.
      __VaksinandUtenIdent.Fodselsdato = fodselsdato;
      // Kjonn is always coded against code system 3101; only the value comes from the caller.
      __VaksinandUtenIdent.__Kjonn = GetCS(MessageCode.KithCode.code_3101_Kjonn, kjonn);
      __VaksinandUtenIdent.__Fornavn = fornavn;
      __VaksinandUtenIdent.__Mellomnavn = mellomnavn;
      __VaksinandUtenIdent.__Etternavn = etternavn;
      // Replaces any earlier VaksinandUtenIdent, including its Adresse, OmsorgspersonIdent and
      // Dokumentasjon.
      tempTarget.__VaksinandUtenIdent = __VaksinandUtenIdent;
      // The new node becomes the current target, so AddAdresseTarget, AddOmsorgspersonIdent and
      // AddDokumentasjonIdent can follow directly.
      PushTarget(__VaksinandUtenIdent);
    }

    /// <summary>
    /// <para>Gets VaksinandUtenIdent basic data</para>
    /// </summary>
    /// <param name="fodselsdato">DateTime - Vaksinand/VaksinandUtenIdent/Fodselsdato. Fødselstidspunkt</param>
    /// <param name="kjonn">string - Vaksinand/VaksinandUtenIdent/Kjonn/@V. Kjønn.  Eksempel på koder: 'M' for Mann 'K' for Kvinne</param>
    /// <param name="fornavn">string - Vaksinand/VaksinandUtenIdent/Fornavn. Fornavn</param>
    /// <param name="mellomnavn">string - Vaksinand/VaksinandUtenIdent/Mellomnavn. Mellomnavn</param>
    /// <param name="etternavn">string - Vaksinand/VaksinandUtenIdent/Etternavn. Etternavn</param>
    public void GetVaksinandUtenIdent(out DateTime fodselsdato, out string kjonn, out string fornavn, out string mellomnavn, out string etternavn)
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent target = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent>();
      // Returns the constructor's creation-time default when no birth date was set or read.
      fodselsdato = target.Fodselsdato;
      kjonn = GetCSValue(target.__Kjonn);
      fornavn = target.__Fornavn;
      mellomnavn = target.__Mellomnavn;
      etternavn = target.__Etternavn;
    }

    /// <returns>bool  true on success, false on failure</returns>
    public bool TargetAdresse(
    )
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent target = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent>();
      // The result comes from PushTarget for a possibly null Adresse; true means the address
      // existed and is now the target.
      return PushTarget(target.__Adresse);
    }

    public void AddAdresseTarget(
    )
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent tempTarget = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent>();
      tempTarget.__Adresse = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Adresse();
      PushTarget(tempTarget.__Adresse);
    }

    /// <summary>
    /// <para>Sets OmsorgspersonIdent data and type</para>
    /// </summary>
    /// <param name="id">string - Vaksinand/VaksinandUtenIdent/OmsorgspersonIdent/Id. Identifikatorkode</param>
    /// <param name="idType">string - Vaksinand/VaksinandUtenIdent/OmsorgspersonIdent/TypeId/@V. Typen  identifikatorkode. to ikke smittevernsaker skal være unike i hele landet (i Norge).  Norsk helsenett og helseforetakene som har behov for å alltid kunne identifisere saken i enda større grad, kan vurdere å ta i bruk helt unike saks-identifikatorer (GUID osv)  Referanse: kodeverk "PasientID"; "Unik sykehusinternt pasientnr" (=1) og "Unikt pasientnr i Norge" (=2).   Er det noe annet land som er innvolvert kan det være aktuelt med flere andre muligheter   Endring av typen i ettertid er i seg selv en endring av pasienten som ikke kan håndteres idag. Lage ny pasient (ekstern) eller eventuelt endre den interne feltverdien for 'typeid'</param>
    /// <param name="idKodeverk">string - Vaksinand/VaksinandUtenIdent/OmsorgspersonIdent/TypeId/@S. Kodeverk som mottaker har knyttet typen til</param>
    public void AddOmsorgspersonIdent(string id, string idType, string idKodeverk)
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent tempTarget = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent>();
      tempTarget.__OmsorgspersonIdent = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident();
      tempTarget.__OmsorgspersonIdent.Id = id;
      // Again the code system comes first and the value second.
      tempTarget.__OmsorgspersonIdent.TypeId = GetCV(idKodeverk, idType);
    }

    /// <summary>
    /// <para>Gets OmsorgspersonIdent data and type</para>
    /// </summary>
    /// <param name="id">string - Vaksinand/VaksinandUtenIdent/OmsorgspersonIdent/Id. Identifikatorkode</param>
    /// <param name="idType">string - Vaksinand/VaksinandUtenIdent/OmsorgspersonIdent/TypeId/@V. Typen  identifikatorkode. to ikke smittevernsaker skal være unike i hele landet (i Norge).  Norsk helsenett og helseforetakene som har behov for å alltid kunne identifisere saken i enda større grad, kan vurdere å ta i bruk helt unike saks-identifikatorer (GUID osv)  Referanse: kodeverk "PasientID"; "Unik sykehusinternt pasientnr" (=1) og "Unikt pasientnr i Norge" (=2).   Er det noe annet land som er innvolvert kan det være aktuelt med flere andre muligheter   Endring av typen i ettertid er i seg selv en endring av pasienten som ikke kan håndteres idag. Lage ny pasient (ekstern) eller eventuelt endre den interne feltverdien for 'typeid'</param>
    /// <param name="idKodeverk">string - Vaksinand/VaksinandUtenIdent/OmsorgspersonIdent/TypeId/@S. Kodeverk som mottaker har knyttet typen til</param>
    public void GetOmsorgspersonIdent(out string id, out string idType, out string idKodeverk)
    {
      // No null check is made here. A message without OmsorgspersonIdent fails on the field access
      // on the next line.
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident tempTarget = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent>().__OmsorgspersonIdent;
      id = tempTarget.Id;
      idType = GetCVValue(tempTarget.TypeId);
      idKodeverk = GetCVKodeverk(tempTarget.TypeId);
    }

    /// <summary>
    /// <para>Sets Dokumentasjon data and type</para>
    /// </summary>
    /// <param name="id">string - Vaksinand/VaksinandUtenIdent/Dokumentasjon/Id. Identifikatorkode</param>
    /// <param name="idType">string - Vaksinand/VaksinandUtenIdent/Dokumentasjon/TypeId/@V. Typen  identifikatorkode. to ikke smittevernsaker skal være unike i hele landet (i Norge).  Norsk helsenett og helseforetakene som har behov for å alltid kunne identifisere saken i enda større grad, kan vurdere å ta i bruk helt unike saks-identifikatorer (GUID osv)  Referanse: kodeverk "PasientID"; "Unik sykehusinternt pasientnr" (=1) og "Unikt pasientnr i Norge" (=2).   Er det noe annet land som er innvolvert kan det være aktuelt med flere andre muligheter   Endring av typen i ettertid er i seg selv en endring av pasienten som ikke kan håndteres idag. Lage ny pasient (ekstern) eller eventuelt endre den interne feltverdien for 'typeid'</param>
    /// <param name="idKodeverk">string - Vaksinand/VaksinandUtenIdent/Dokumentasjon/TypeId/@S. Kodeverk som mottaker har knyttet typen til</param>
    public void AddDokumentasjonIdent(string id, string idType, string idKodeverk)
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent tempTarget = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent>();
      tempTarget.__Dokumentasjon = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident();
      tempTarget.__Dokumentasjon.Id = id;
      tempTarget.__Dokumentasjon.TypeId = GetCV(idKodeverk, idType);
    }

    /// <summary>
    /// <para>Check whether Hendelse is Vaksinasjon or ManglendeVaksinering</para>
    /// </summary>
    /// <param name="hasVaksinasjon">out bool - Hendelse/Vaksinasjon</param>
    /// <param name="hasManglendeVaksinering">out bool - Hendelse/ManglendeVaksinering</param>
    public void GetHendelse(out bool hasVaksinasjon, out bool hasManglendeVaksinering)
    {
      // Requires a Hendelse on top of the stack, so call TargetHendelse or AddHendelseTarget
      // first.
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Hendelse target = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Hendelse>();
      hasVaksinasjon = target.Vaksinasjon != null;
      hasManglendeVaksinering = target.ManglendeVaksinering != null;
    }

    /// <summary>
    /// <para>Gets Dokumentasjon data and type</para>
    /// </summary>
    /// <param name="id">string - Vaksinand/VaksinandUtenIdent/Dokumentasjon/Id. Identifikatorkode</param>
    /// <param name="idType">string - Vaksinand/VaksinandUtenIdent/Dokumentasjon/TypeId/@V. Typen  identifikatorkode. to ikke smittevernsaker skal være unike i hele landet (i Norge).  Norsk helsenett og helseforetakene som har behov for å alltid kunne identifisere saken i enda større grad, kan vurdere å ta i bruk helt unike saks-identifikatorer (GUID osv)  Referanse: kodeverk "PasientID"; "Unik sykehusinternt pasientnr" (=1) og "Unikt pasientnr i Norge" (=2).   Er det noe annet land som er innvolvert kan det være aktuelt med flere andre muligheter   Endring av typen i ettertid er i seg selv en endring av pasienten som ikke kan håndteres idag. Lage ny pasient (ekstern) eller eventuelt endre den interne feltverdien for 'typeid'</param>
    /// <param name="idKodeverk">string - Vaksinand/VaksinandUtenIdent/Dokumentasjon/TypeId/@S. Kodeverk som mottaker har knyttet typen til</param>
    public void GetDokumentasjonIdent(out string id, out string idType, out string idKodeverk)
    {
      // No null check is made here, unlike GetVaksinandIdent. A missing Dokumentasjon fails on the
      // next line.
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident tempTarget = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.VaksinandUtenIdent>().__Dokumentasjon;
      id = tempTarget.Id;
      idType = GetCVValue(tempTarget.TypeId);
      idKodeverk = GetCVKodeverk(tempTarget.TypeId);
    }

    public void TargetHendelse(
    )
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.HendelseRequest root = PushHendelseRequest();
      // Always true, because PushHendelseRequest throws rather than returning null.
      if (root != null)
      {
        // Hendelse may be null in a loaded message; it is passed to PushTarget as it stands.
        PushTarget(root.__Hendelse);
      }
    }

    public void AddHendelseTarget(
    )
    {
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.HendelseRequest root = PushHendelseRequest();
      Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Hendelse newMessage = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.XmlClasses.Hendelse();
      // Overwrites any existing Hendelse, including a Vaksinasjon or ManglendeVaksinering already
      // set.
      root.__Hendelse = newMessage;
      PushTarget(root.__Hendelse);
    }

    /// <summary>
    /// <para>Root node of the message</para>
    /// </summary>
    /// <returns>object  The HendelseRequest root node</returns>
    protected override object RootNode
    {
      get { return _hendelserequest; }
    }

    /// <summary>
    /// <para>Serialize namespace. Should be overridden in inheriting class</para>
    /// </summary>
    protected override string SerializeToNamespace
    {
      // Must match the namespace declared by the schema added in SchemaSet, or validation of
      // written messages will fail.
      get { return "http://www.kith.no/xmlstds/sysvak/hendelserequest/2008-01-01"; }
    }

    /// <summary>
    /// <para>Creat schemaset. Should be overridden in inheriting class</para>
    /// </summary>
    protected override System.Xml.Schema.XmlSchemaSet SchemaSet
    {
      get
      {
        // A new set is built on every access, so changes to it are not kept between calls.
        System.Xml.Schema.XmlSchemaSet schemaSet = new System.Xml.Schema.XmlSchemaSet();
        // The resolver lets imports and includes in the schema be resolved through the library's
        // resource resolver.
        schemaSet.XmlResolver = new Tools.XmlResourceResolver();
        schemaSet.Add(Namespaces.SysvakHendelseRequest_v10_2008_01_01.schema);
        return schemaSet;
      }
    }

    /// <summary>
    /// <para>Implementation in stand alone message handlers.</para>
    /// </summary>
    /// <returns>string  Name of asociated XSLT transform</returns>
    protected override string XsltResourceName()
    {
      // Null means this message type has no XSLT transform.
      return null;
    }

    /// <summary>
    /// <para>Schema location. Should be overridden in inheriting class</para>
    /// </summary>
    /// <returns>string Path to schemafile</returns>
    protected override string SchemaLocation
    {
      get { return "HendelseRequest.xsd"; }
    }

    /// <summary>
    /// <para>Message type for version</para>
    /// </summary>
    /// <returns>MessageType  Message type of the  message</returns>
    public override Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType MessageType
    {
      get { return Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType.SYSVAKHENDELSEREQUEST; }
    }

    /// <summary>
    /// <para>Message version</para>
    /// </summary>
    /// <returns>MessageVersion  V10 of the created message</returns>
    public override Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageVersion MessageVersion
    {
      get { return Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageVersion.v10; }
    }
    #endregion
  }
}
