/*
 * Declares small internal contracts by which a type exposes either one settable child object or a
 * typed collection with a non-generic IEnumerator over it. Items from those enumerators come out
 * as object and need a cast.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.XmlClasses
{
	internal interface IDeptCollectionParent
	{
		IEnumerator DeptEnumerator{get;}
		DeptCollection DeptCollection
		{
			get;set;
		}
	}

	internal interface IEventCollectionParent
	{
		IEnumerator EventEnumerator{get;}
		EventCollection EventCollection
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

	internal interface IReportedEventParent
	{
		ReportedEvent ReportedEvent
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
	/// Unlike the others here it is public, and its collection is a plain ArrayList, so entries are
	/// stored and read as object and each read needs a cast.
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
