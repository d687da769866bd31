/*
 * Maps a ResultItem element that groups several children: optional TextResult, Interval,
 * DateResult and NumResult, a ServType code, an InvDate timestamp, a free-text Comment, a
 * DevResultInd code and a ClinInv. XmlSerializer writes the double-underscore fields, and the
 * XmlIgnore properties wrap them. Every object-typed getter creates an empty instance on first
 * read, so reading a child also makes it appear in the output. InvDate works like
 * DateResult.DateResultValue: a Specified flag, raised only by the setters, decides whether it is
 * written.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[System.Xml.Serialization.XmlRoot(ElementName="ResultItem", Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30", IsNullable=false)]
	public class ResultItem
	{
 		/// <summary>
 		/// Nothing in this class makes TextResult, Interval, DateResult and NumResult mutually
 		/// exclusive. Any combination of non-null fields is written.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(Type=typeof(TextResult),ElementName="TextResult",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public TextResult __TextResult;

 		[System.Xml.Serialization.XmlElement(Type=typeof(Interval),ElementName="Interval",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Interval __Interval;

 		[System.Xml.Serialization.XmlElement(Type=typeof(DateResult),ElementName="DateResult",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public DateResult __DateResult;

 		[System.Xml.Serialization.XmlElement(Type=typeof(NumResult),ElementName="NumResult",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public NumResult __NumResult;

 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="ServType",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __ServType;

 		/// <summary>
 		/// DataType dateTime keeps the time of day, unlike the date-only value in DateResult.
 		/// </summary>
 		[System.Xml.Serialization.XmlElement(ElementName="InvDate",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,DataType="dateTime",Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.DateTime __InvDate;

		/// <summary>
		/// XmlSerializer pairs this flag with __InvDate by name. While it is false, the InvDate
		/// element is skipped on write, and it is set to true when InvDate is read from a document.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __InvDateSpecified;

 		[System.Xml.Serialization.XmlElement(ElementName="Comment",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,DataType="string",Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __Comment;

 		[System.Xml.Serialization.XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS),ElementName="DevResultInd",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __DevResultInd;

 		[System.Xml.Serialization.XmlElement(Type=typeof(ClinInv),ElementName="ClinInv",IsNullable=false,Form=System.Xml.Schema.XmlSchemaForm.Qualified,Namespace="http://ehelse.no/xmlstds/henvisning/2017-11-30")]
		[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
		public ClinInv __ClinInv;


		
		
		[System.Xml.Serialization.XmlIgnore]
		public TextResult TextResult
		{
			get
			{
				// Reading TextResult assigns a new TextResult, whose own Result getter does the
				// same. A chain like item.TextResult.Result.Heading therefore builds three nested
				// elements that are all written.
				if (__TextResult == null)
				{
					__TextResult = new TextResult();
				}
					return __TextResult;
			}
			set

			{
					__TextResult = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public Interval Interval
		{
			get
			{
				if (__Interval == null)
				{
					__Interval = new Interval();
				}
					return __Interval;
			}
			set

			{
					__Interval = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public DateResult DateResult
		{
			get
			{
				if (__DateResult == null)
				{
					// A DateResult created here starts with the current time but an unset flag. It
					// writes as an empty DateResult element until DateResultValue is assigned.
					__DateResult = new DateResult();
				}
					return __DateResult;
			}
			set

			{
					__DateResult = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public NumResult NumResult
		{
			get
			{
				if (__NumResult == null)
				{
					__NumResult = new NumResult();
				}
					return __NumResult;
			}
			set

			{
					__NumResult = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS ServType
		{
			get
			{
				// Reading ServType creates and keeps an empty CS, so a ServType element is written
				// afterwards.
				if (__ServType == null)
				{
					__ServType = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();
				}
					return __ServType;
			}
			set

			{
					__ServType = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime InvDate
		{
			get

			{
					return __InvDate;
			}
			set

			{
					__InvDate = value;
					// Raising the flag here is what makes InvDate appear in the output. Assigning
					// __InvDate directly leaves it unwritten unless __InvDateSpecified is also
					// set.
					__InvDateSpecified = true;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public System.DateTime InvDateUtc
		{
			get
			{
				// ToUniversalTime treats a value of Unspecified kind as local time. For example,
				// at UTC+2 a stored 10:00 reads back as 08:00.
				return __InvDate.ToUniversalTime();
			}
			set
			{
				// The value is kept in local time, so at UTC+2 assigning 08:00 UTC stores 10:00.
				// Both setters write the same __InvDate, so whichever is called last wins.
				__InvDate = value.ToLocalTime();
				__InvDateSpecified = true;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public string Comment
		{
			get

			{
					return __Comment;
			}
			set

			{
					__Comment = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS DevResultInd
		{
			get
			{
				// Reading DevResultInd on an item without one adds an empty CS, which is then
				// serialized.
				if (__DevResultInd == null)
				{
					__DevResultInd = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();
				}
					return __DevResultInd;
			}
			set

			{
					__DevResultInd = value;
			}
		}

		
		
		[System.Xml.Serialization.XmlIgnore]
		public ClinInv ClinInv
		{
			get
			{
				if (__ClinInv == null)
				{
					// Reading ClinInv creates a ClinInv whose own getters can create further empty
					// Id and Spec content.
					__ClinInv = new ClinInv();
				}
					return __ClinInv;
			}
			set

			{
					__ClinInv = value;
			}
		}

		public ResultItem()
		{
			// Gives InvDate a current-time default without raising __InvDateSpecified, so an item
			// that never sets InvDate writes no InvDate element.
			__InvDate = System.DateTime.Now;
		}
	}
}
