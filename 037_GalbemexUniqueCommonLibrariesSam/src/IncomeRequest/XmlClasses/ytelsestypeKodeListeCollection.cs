/*
 * Typed wrapper over ArrayList for strings, giving string-typed Add, Insert, Remove and indexer
 * over the base list.
 */
using System.ComponentModel;
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses
{
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class ytelsestypeKodeListeCollection : System.Collections.ArrayList {

        public string Add(string obj) {
            base.Add(obj);
            return obj;
        }

        public void Insert(int index, string obj) {
            base.Insert(index, obj);
        }

        /// <summary>
        /// Removes only the first equal string and does nothing when none matches, as
        /// ArrayList.Remove does.
        /// </summary>
        public void Remove(string obj) {
            base.Remove(obj);
        }

        /// <summary>
        /// The cast in the getter throws InvalidCastException for a non-string item added through
        /// the base members.
        /// </summary>
        public new string this[int index] {
            get {
                return ((string) (base[index]));
            }
            set {
                base[index] = value;
            }
        }
    }
}
