/*
 * Typed wrapper over ArrayList for Utbetaling items: Add returns the item it stored, and the
 * parameterless Add creates an empty Utbetaling, appends it and returns it for filling.
 */
using System.ComponentModel;
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses
{
    [System.SerializableAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class UtbetalingCollection : System.Collections.ArrayList {

        public Utbetaling Add(Utbetaling obj) {
            base.Add(obj);
            return obj;
        }

        public Utbetaling Add()
        {
            return this.Add(new Utbetaling());
        }

        public void Insert(int index, Utbetaling obj) {
            base.Insert(index, obj);
        }

        public void Remove(Utbetaling obj) {
            base.Remove(obj);
        }

        /// <summary>
        /// The indexer casts each element, so an item of another type added through the base
        /// ArrayList members makes it throw InvalidCastException.
        /// </summary>
        public new Utbetaling this[int index] {
            get {
                return ((Utbetaling) (base[index]));
            }
            set {
                base[index] = value;
            }
        }
    }
}
