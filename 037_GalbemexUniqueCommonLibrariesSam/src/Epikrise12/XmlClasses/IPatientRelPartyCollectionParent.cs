/*
 * Implementers expose a replaceable PatientRelPartyCollection and a get-only
 * PatientRelPartyEnumerator, so each enumerated item needs a cast.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.XmlClasses
{
	internal interface IPatientRelPartyCollectionParent
	{
		IEnumerator PatientRelPartyEnumerator{get;}
		PatientRelPartyCollection PatientRelPartyCollection
		{
			get;set;
		}
	}
}
