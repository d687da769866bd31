/*
 * Keyed collection of certificate entries inside a configuration section, where each certificate
 * element is identified by its Thumbprint. CreateNewElement and GetElementKey are the hooks the
 * configuration system calls while reading and writing the section. The public members then add,
 * replace, clear or remove entries on top of the base storage.
 */
using System.Configuration;

namespace BELSAVEL.DesktopApplication.Configuration
{
    [ConfigurationCollection(typeof(CertificateConfiguration), CollectionType = ConfigurationElementCollectionType.AddRemoveClearMap)]
    public class CertificateCollection : ConfigurationElementCollection
    {
        protected override ConfigurationElement CreateNewElement()
        {
            var element = new CertificateConfiguration();
            return element;
        }

        /// <summary>
        /// Thumbprint is the element's key, so two entries with the same thumbprint count as the
        /// same entry in this map.
        /// </summary>
        protected override object GetElementKey(ConfigurationElement element)
        {
            return ((CertificateConfiguration)element).Thumbprint;
        }

        public CertificateConfiguration this[int index]
        {
            get { return (CertificateConfiguration)BaseGet(index); }
            // Replacing an existing slot removes the old element first and then inserts the new
            // one at the same index, so the positions of the other entries are kept.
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
        /// BaseIndexOf looks up the given element itself; if it is found, the indexer puts it back
        /// into that slot, otherwise BaseAdd appends it.
        /// </summary>
        public void AddReplaceCertificateConfig(CertificateConfiguration config)
        {
            var index = BaseIndexOf(config);
            if (index >= 0)
            {
                this[index] = config;
                return;
            }
            BaseAdd(config);
        }

        public void Add(CertificateConfiguration config)
        {
            BaseAdd(config);
        }

        public void Clear()
        {
            BaseClear();
        }

        public void Remove(CertificateConfiguration config)
        {
            // The removal only happens when the element is already found in the collection; the
            // entry is then removed by its thumbprint key.
            if (BaseIndexOf(config) >= 0)
            {
                BaseRemove(config.Thumbprint);
            }
        }
    }
}
