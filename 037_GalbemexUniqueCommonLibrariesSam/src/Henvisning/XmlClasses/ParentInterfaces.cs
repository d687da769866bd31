/*
 * Declares internal contracts by which a type exposes one settable child object, or a typed
 * collection with a non-generic enumerator over it. Same-named interfaces in other namespaces are
 * different types, so implementers must use these.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning.XmlClasses
{
	internal interface IAdditionalIdCollectionParent
	{
		AdditionalIdCollection AdditionalIdCollection
		{
			get;set;
		}
		IEnumerator AdditionalIdEnumerator{get;}
	}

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

	internal interface ISubOrgParent
	{
		/// <summary>
		/// The property is named SubOrgChild rather than after its type, so implementers must use
		/// that name.
		/// </summary>
		SubOrg SubOrgChild
		{
			get;set;
		}
	}

	public interface ITextCodeCollectionParent
	{
		IEnumerator TextCodeEnumerator{get;}
		ArrayList TextCodeCollection
		{
			get;set;
		}
	}
}
