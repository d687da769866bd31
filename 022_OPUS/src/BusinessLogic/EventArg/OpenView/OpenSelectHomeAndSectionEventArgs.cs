/*
 * Carries selection options and the chosen home, municipality and section ids, a postal code and
 * an address flag; the constructor creates empty id lists and clears the flags.
 */
using System;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenSelectHomeAndSectionEventArgs : EventArgs
    {
        public OpenSelectHomeAndSectionEventArgs()
        {
            IncludeHome = false;
            IncludeSection = false;
            MultiSelect = false;
            Homes_ID = new List<int>();
            Municipalities_ID = new List<int>();
            Sections_ID = new List<int>();
            AddressSelected = false;
        }
        public bool IncludeSection { get; set; }
        public bool IncludeHome { get; set; }
        public bool MultiSelect { get; set; }
        public bool MultiSelectSection { get; set; }


        public List<int> Municipalities_ID { get; set; }
        public List<int> Homes_ID { get; set; }
        /// <summary>
        /// Holds a single section beside the Sections_ID list; it is not set by the constructor and
        /// starts at 0.
        /// </summary>
        public int Section_ID { get; set; }
        public List<int> Sections_ID { get; set; }
        public string PostalCode { get; set; }
        public bool AddressSelected { get; set; }
    }
}
