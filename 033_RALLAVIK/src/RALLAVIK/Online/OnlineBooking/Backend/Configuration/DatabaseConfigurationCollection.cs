/*
 * Keyed collection of database entries in the service section, with each entry identified by its
 * Id. It mirrors the certificate collection: configuration hooks to create elements and return
 * their keys, plus add, replace, clear and remove operations.
 */
using System.Configuration;

namespace BELSAVEL.DesktopApplication.Configuration
{
   [ConfigurationCollection(typeof(DatabaseConfiguration), CollectionType = ConfigurationElementCollectionType.AddRemoveClearMap)]
    public class DatabaseConfigurationCollection : ConfigurationElementCollection
    {
        protected override ConfigurationElement CreateNewElement()
        {
            var element = new DatabaseConfiguration();
            return element;
        }

        protected override object GetElementKey(ConfigurationElement element)
        {
            // The Guid Id is the key, so two entries with the same Id count as the same database.
            return ((DatabaseConfiguration)element).Id;
        }
        
        public DatabaseConfiguration this[int index]
        {
            get { return (DatabaseConfiguration)BaseGet(index); }
            // An existing element at the index is removed before the new one is inserted there, so
            // the order of the entries is kept.
            set
            {
                if (BaseGet(index) != null)
                {
                    BaseRemoveAt(index);
                }

                BaseAdd(index, value);
            }
        }

        /// <summary>
        /// If BaseIndexOf finds the given element, it is written back to the same slot through the
        /// indexer; otherwise BaseAdd appends it.
        /// </summary>
        public void AddReplaceDatabaseConfig(DatabaseConfiguration config)
        {
            var index = BaseIndexOf(config);
            if (index >= 0)
            {
                this[index] = config;
                return;
            }
            BaseAdd(config);
        }

        public void Add(DatabaseConfiguration config)
        {
            BaseAdd(config);
        }
        public void Clear()
        {
            BaseClear();
        }

        public void Remove(DatabaseConfiguration config)
        {
            // Removal goes straight by Id, without first checking whether the element is present.
            BaseRemove(config.Id);
        }
    }
}
