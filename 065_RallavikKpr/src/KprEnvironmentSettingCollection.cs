/*
 * Configuration collection of KprEnvironmentSetting elements keyed by Name, so the config file can
 * use add, remove and clear entries.
 */
using System.Configuration;

namespace Rallavik.Kpr {
	[ConfigurationCollection(typeof(KprEnvironmentSetting), CollectionType = ConfigurationElementCollectionType.AddRemoveClearMap)]
	public class KprEnvironmentSettingCollection : ConfigurationElementCollection {
		protected override ConfigurationElement CreateNewElement() {
			return new KprEnvironmentSetting();
		}
		
		protected override object GetElementKey(ConfigurationElement element) {
			return ((KprEnvironmentSetting)element).Name;
		}
		
		/// <summary>
		/// The setter replaces in place: it removes any element at the index, then inserts the new
		/// one at that same index.
		/// </summary>
		public KprEnvironmentSetting this[int index] {
			get { return (KprEnvironmentSetting)BaseGet(index); }
			set {
				if (BaseGet(index) != null) {
					BaseRemoveAt(index);
				}
				
				BaseAdd(index, value);
			}
		}
		
		/// <summary>
		/// Hides the base string indexer, so a lookup by Name returns the typed element.
		/// </summary>
		public new KprEnvironmentSetting this[string name] {
			get { return (KprEnvironmentSetting)BaseGet(name); }
		}

		public void Add(KprEnvironmentSetting setting) {
			BaseAdd(setting);
		}
		
		public void Clear() {
			BaseClear();
		}
		
		public void Remove(KprEnvironmentSetting setting) {
			BaseRemove(setting.Name);
		}
	}
}
