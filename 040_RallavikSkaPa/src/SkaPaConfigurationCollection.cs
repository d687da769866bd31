/*
 * Configuration collection of SkaPaConfiguration elements in a basic map, where each element is
 * keyed by its Id and can be read back by position through a typed indexer.
 */
using System.Configuration;

namespace Rallavik.SkaPa
{
    [ConfigurationCollection(typeof(SkaPaConfiguration), CollectionType = ConfigurationElementCollectionType.BasicMap)]
    public class SkaPaConfigurationCollection : ConfigurationElementCollection
    {
        protected override ConfigurationElement CreateNewElement()
        {
            var config = new SkaPaConfiguration();
            BaseAdd(config);

            return config;
        }

        protected override object GetElementKey(ConfigurationElement element)
        {
            return ((SkaPaConfiguration)element).Id;
        }

        /// <summary>
        /// Hides the base indexer so callers get a SkaPaConfiguration by position without casting
        /// themselves.
        /// </summary>
        public new SkaPaConfiguration this[int index]
        {
            get
            {
                //This references the ConfigurationElementCollection BaseGet
                return (SkaPaConfiguration)BaseGet(index);
            }
        }
    }
}
