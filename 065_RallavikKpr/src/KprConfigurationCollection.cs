/*
 * Holds configuration elements as an add/remove/clear map keyed by each element's Id, so two
 * entries with the same Id collide as duplicate keys; Remove depends on that same Id key.
 */
using System.Configuration;

namespace Rallavik.Kpr {
	[ConfigurationCollection(typeof(KprConfiguration), CollectionType = ConfigurationElementCollectionType.AddRemoveClearMap)]
	public class KprConfigurationCollection : ConfigurationElementCollection {
		protected override ConfigurationElement CreateNewElement() {
			return new KprConfiguration();
		}

		protected override object GetElementKey(ConfigurationElement element) {
			return ((KprConfiguration)element).Id;
		}

		public KprConfiguration this[int index] {
			get { return (KprConfiguration)BaseGet(index); }
			// Replaces whatever occupies the position: it removes that element first, then inserts
			// the new one at the same index.
			set {
				if (BaseGet(index) != null)
					BaseRemoveAt(index);
				BaseAdd(index, value);
			}
		}

		public void Add(KprConfiguration config) {
			BaseAdd(config);
		}

		public void Clear() {
			BaseClear();
		}

		public void Remove(KprConfiguration config) {
			BaseRemove(config.Id);
		}
	}
}
