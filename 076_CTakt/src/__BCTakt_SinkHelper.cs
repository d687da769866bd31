/*
 * Receives the CloseCtakt and UpdateJournal callbacks through the __BCTakt interface. It forwards
 * each one to the managed delegate stored in the matching public field and does nothing when that
 * field is null.
 */
using Microsoft.CSharp;
using System.Runtime.InteropServices;

namespace CTakt
{
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __BCTakt_SinkHelper : __BCTakt
    {
        public __BCTakt_CloseCtaktEventHandler m_CloseCtaktDelegate;
        public __BCTakt_UpdateJournalEventHandler m_UpdateJournalDelegate;
        public int m_dwCookie;

        public void CloseCtakt()
        {
            // The null check turns a callback with no stored handler into a no-op instead of a
            // NullReferenceException.
            if (m_CloseCtaktDelegate != null)
            {
                m_CloseCtaktDelegate();
                return;
            }
        }

        public void UpdateJournal()
        {
            if (m_UpdateJournalDelegate != null)
            {
                m_UpdateJournalDelegate();
                return;
            }
        }


        /// <summary>
        /// The internal constructor limits creation to this assembly. It starts with no delegates
        /// and a cookie of 0.
        /// </summary>
        internal __BCTakt_SinkHelper()
        {
            m_dwCookie = 0;
            m_CloseCtaktDelegate = null;
            m_UpdateJournalDelegate = null;
        }
    }
}
