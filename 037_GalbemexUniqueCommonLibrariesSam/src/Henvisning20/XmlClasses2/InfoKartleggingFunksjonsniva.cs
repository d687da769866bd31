/*
 * Wraps a collection of Funksjonsbeskrivelse items and exposes list-style members (enumerate, add,
 * index, count, clear, remove) that all forward to it. Every member goes through the
 * FunksjonsbeskrivelseCollection property, which creates an empty collection on first use, so none
 * of them meets a null field.
 */
using System;
using System.Xml.Serialization;
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
	[System.Xml.Serialization.XmlRootAttribute("InfoKartleggingFunksjonsniva", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false)]
	[System.Serializable]
	public class InfoKartleggingFunksjonsniva {
		/// <summary>
		/// XmlElement on a collection field makes the serializer write each item as its own
		/// Funksjonsbeskrivelse element directly inside this one, with no wrapper element.
		/// </summary>
		[System.Xml.Serialization.XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Qualified, ElementName="Funksjonsbeskrivelse", Namespace="http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable=false, Type=typeof(Funksjonsbeskrivelse))]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public FunksjonsbeskrivelseCollection __FunksjonsbeskrivelseCollection;

		
		/// <summary>
		/// DispId -4 is the COM identifier for a new-enumerator member, letting COM clients iterate
		/// this object.
		/// </summary>
		[System.Runtime.InteropServices.DispId(-4)]
		public IEnumerator GetEnumerator() 
		{
			return FunksjonsbeskrivelseCollection.GetEnumerator();
		}


		public Funksjonsbeskrivelse Add(Funksjonsbeskrivelse obj)
		{
			return FunksjonsbeskrivelseCollection.Add(obj);
		}


		[XmlIgnore]
		public Funksjonsbeskrivelse this[int index] 
		{
			get { return FunksjonsbeskrivelseCollection[index]; }
		}


		[XmlIgnore]
		public int Count 
		{
			get { return FunksjonsbeskrivelseCollection.Count; }
		}

		public void Clear() {
		  FunksjonsbeskrivelseCollection.Clear();
		}

		/// <summary>
		/// Looks the item up by position first, then removes it by reference through the
		/// collection's Remove, and hands the removed item back.
		/// </summary>
		public Funksjonsbeskrivelse Remove(int index) {
			Funksjonsbeskrivelse obj = FunksjonsbeskrivelseCollection[index];
			FunksjonsbeskrivelseCollection.Remove(obj);
			return obj;
		}

		public void Remove(object obj) {
            FunksjonsbeskrivelseCollection.Remove(obj);
		}


		[XmlIgnore]
		public FunksjonsbeskrivelseCollection FunksjonsbeskrivelseCollection
		{
			get
			{
				if (__FunksjonsbeskrivelseCollection==null)
				{
					__FunksjonsbeskrivelseCollection = new FunksjonsbeskrivelseCollection();
				}
				return __FunksjonsbeskrivelseCollection;
			}
			set
			{
				__FunksjonsbeskrivelseCollection = value;
			}
		}

	}

}
