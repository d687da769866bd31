/*
 * Declares internal contracts for types that expose one settable child object such as Address,
 * Consent or Patient.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses
{
	internal interface IAddressParent
	{
		Address Address
		{
			get;set;
		}
	}

	internal interface IConsentParent
	{
		Consent Consent
		{
			get;set;
		}
	}

	internal interface IHCPParent
	{
		HCP Hcp
		{
			get;set;
		}
	}

	internal interface IHCProfParent
	{
		HCProf HCProf
		{
			get;set;
		}
	}

	internal interface IInstParent
	{
		Inst Inst
		{
			get;set;
		}
	}

	internal interface IPatientParent
	{
		Patient Patient
		{
			get;set;
		}
	}

	internal interface IRequesterParent
	{
		Requester Requester
		{
			get;set;
		}
	}

	internal interface IServProviderParent
	{
		ServProvider ServProvider
		{
			get;set;
		}
	}

	/// <summary>
	/// The only public interface here, and its collection is a plain ArrayList, so items are stored
	/// and read as object.
	/// </summary>
	public interface ITextCodeCollectionParent
	{
		IEnumerator TextCodeEnumerator{get;}
		ArrayList TextCodeCollection
		{
			get;set;
		}
	}
}
