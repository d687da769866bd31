using System;
using System.Collections;
using System.Collections.Specialized;

namespace OPUS.UI.Scheduler
{
	
	/// <summary>
	/// Column source for the scheduler, either a real resource or a virtual one that lists
	/// employees.
	/// </summary>
	public class Resource
	{
		bool _activeEmployeeWorksAtResource;
		public Resource()
		{

		}
		public Resource(int id, string name, string header, string tooltiptext, string description)
		{
			ID = id;
			Name = name;
			Header = header;
			Tooltiptext = tooltiptext;
			Description = description;
		}

		public int ID { get; set; }
		public int ResourceType { get; set; }
		public int ResourceTypeID { get; set; }
		public string Name { get; set; }
		public string Header { get; set; }
		public string Tooltiptext { get; set; }
		public string Description { get; set; }
		public int OwnerID { get; set; }
		public bool Virtual { get; set; }
		/// <summary>
		/// Means the resource/employee has a real employee "sitting" established
		/// on this particular ressource.
		/// E.g. in Denmark the resource would be a bed, no person is required
		/// to "sit" on this resource and thus this value would be false.
		/// 
		/// In Iceland this would always be true since a person has to sit somewhere
		/// in order for him/her to be treated.
		/// </summary>
		public bool ActiveEmployeeWorksAtResource
		{
			// Both branches return the stored flag, so this getter is a plain read.
			get
			{
				if (this._activeEmployeeWorksAtResource)
					return true;

				return this._activeEmployeeWorksAtResource;
			}
			set { this._activeEmployeeWorksAtResource = value; }
		}
	}
	
	/// <summary>
	/// Name-keyed collection of Resource objects; a key may repeat, and the string indexer then
	/// finds the first match.
	/// </summary>
	public class Resources:NameObjectCollectionBase
	{
		private DictionaryEntry _de;

		public Resources()
		{}

		public Resources(System.Collections.IDictionary d, bool bReadOnly)
		{
			// Every key in the dictionary must be a string, or the cast throws.
			foreach(DictionaryEntry de in d)
				BaseAdd((string)de.Key, de.Value);
			IsReadOnly=bReadOnly;
		}
		
		public Resource this[int index] 
		{ 
			get{ return (Resource) BaseGet(index); } 
		}

		public Resource this[string key] 
		{ 
			get {return (Resource) BaseGet(key); } 
			set {BaseSet(key, value); } 
		}

		public string [] AllKeys
		{
			get{return BaseGetAllKeys();}
		}

		public Array AllValues 
		{
			get{return BaseGetAllValues();}
		}

		public string [] AllStringValues 
		{
			// Throws when any stored value is not a string, so it does not work on a collection of
			// Resource objects.
			get {return (string[]) BaseGetAllValues(Type.GetType("System.String"));}
		}

		public bool HasKeys 
		{
			get{return BaseHasKeys();}
		}

		public void Add(string key, object value)
		{
			BaseAdd(key, value);
		}

		public void Remove(string key)
		{
			BaseRemove(key);
		}

		public void Remove(int index)
		{
			BaseRemoveAt(index);
		}

		public void Clear ()
		{
			BaseClear();
		}


		/// <summary>
		/// The scheduler uses a virtual column that holds all employees as the first column,
		/// this method counts all columns that doesn't have the virtual boolean set to true.
		/// </summary>
		/// <param name="IncludeVirtualResources"></param>
		/// <returns></returns>
		public int CountResources(bool IncludeVirtualResources)
		{
			int retVal = 0;

			if (IncludeVirtualResources)
			{
				retVal = this.Count;
			}
			else
			{
				// Every value must be a Resource; any other stored object makes the typed copy
				// throw.
				foreach (Resource de in BaseGetAllValues(Type.GetType("OPUS.UI.Scheduler.Resource")))
				{
					// if the resource is not virtual then add one
					if (de.Virtual == false)
						retVal++;
				}
			}

			return retVal;
		}
	}
}
