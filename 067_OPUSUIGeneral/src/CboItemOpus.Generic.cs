/*
 * Pairs a value-type value with the text a list control shows. ToString returns that text, so a
 * combo box that lists items by ToString shows the name, while the value stays reachable through
 * Value.
 */
namespace OPUS.UI.General
{
    public class CboItemOpus<T> where T:struct
    {
        private T value;
        private string displayedName;

        public CboItemOpus(T value, string displayedName)
        {
            this.value = value;
            this.displayedName = displayedName;
        }
        public T Value
        {
            get
            {
                return value;
            }
        }

        public string DisplayedName
        {
            get
            {
                return displayedName;
            }
        }

        public override string ToString()
        {
            return displayedName;
        }
    }


}
