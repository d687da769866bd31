/*
 * Holds the backup jobs as a keyed configuration collection, keyed by each element's Id, so add,
 * remove and lookup work by Guid rather than by server or database. Typed wrappers over the base
 * methods let callers add, remove, index and enumerate BackupConfiguration items directly.
 */
using System.Collections.Generic;
using System.Configuration;

namespace Rallavik.Backup
{
  [ConfigurationCollection(typeof(BackupConfiguration), CollectionType = ConfigurationElementCollectionType.AddRemoveClearMap)]
  public class BackupConfigurationCollection : ConfigurationElementCollection
  {
    protected override ConfigurationElement CreateNewElement()
    {
      return new BackupConfiguration();
    }

    protected override object GetElementKey(ConfigurationElement element)
    {
      return ((BackupConfiguration)element).Id;
    }

    public BackupConfiguration this[int index]
    {
      get { return (BackupConfiguration)BaseGet(index); }
      set
      {
        // Replaces the element at the index: the old one is removed first, then the new one is
        // inserted at that same position.
        if (BaseGet(index) != null) BaseRemoveAt(index);
        BaseAdd(index, value);
      }
    }

    public void Add(BackupConfiguration config)
    {
      BaseAdd(config);
    }

    public new IEnumerator<BackupConfiguration> GetEnumerator()
    {
      // Hides the untyped base enumerator so foreach yields BackupConfiguration. It reads by
      // index, so removing items while iterating skips the element that moves into the freed slot.
      for (var i = 0; i < Count; i++) yield return (BackupConfiguration)BaseGet(i);
    }

    public new void Clear()
    {
      BaseClear();
    }

    public void Remove(BackupConfiguration config)
    {
      BaseRemove(config.Id);
    }
  }
}
