/*
 * Builds short comma-separated labels from a coded value's V, S, DN and OT parts. GetDescription
 * leaves out parts that look like ids, while GetFullDescription keeps every non-blank part. Both
 * trim each part and join the parts with ", ".
 */
using System;
using System.Text;

namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public class CvItem
    {
        public string V {get; set; }
        public string S {get; set; }
        public string DN {get; set; }
        public string OT { get; set; }
        /// <summary>
        ///  Gets a short version of the description (Only V, S and DN)
        /// </summary>
        /// <returns></returns>
        internal string GetDescription()
        {
            // Blank parts and parts made only of digits, '.' and ',' are skipped. For example,
            // V="", S=" Utslett ", DN="12" builds ", Utslett", which then becomes "Utslett".
            StringBuilder str = new StringBuilder();
            if (!string.IsNullOrWhiteSpace(V) && !IsKindOfId(V))
                str.Append(V.Trim());
            if (!string.IsNullOrWhiteSpace(S) && !IsKindOfId(S))
                str.Append(", " + S.Trim());
            if (!string.IsNullOrWhiteSpace(DN) && !IsKindOfId(DN))
                str.Append(", " + DN.Trim());
            if (!string.IsNullOrWhiteSpace(OT) && !IsKindOfId(OT))
                str.Append(", " + OT.Trim());
            //Remove begining ", "
            string s = str.ToString();
            // A leading ", " appears only when V was skipped. Cutting it leaves the first kept
            // part at the start. A fully skipped item yields "".
            if (s.Length > 2 && s.Substring(0, 2) == ", ")
                s = s.Substring(2);
            return s;
        }

        /// <summary>
        /// Get a full description of all cv items
        /// </summary>
        /// <returns></returns>
        internal string GetFullDescription()
        {
            StringBuilder str = new StringBuilder();
            if (!string.IsNullOrWhiteSpace(V))
                str.Append(V.Trim());
            if (!string.IsNullOrWhiteSpace(S))
                str.Append(", " + S.Trim());
            if (!string.IsNullOrWhiteSpace(DN))
                str.Append(", " + DN.Trim());
            if (!string.IsNullOrWhiteSpace(OT))
                str.Append(", " + OT.Trim());
            //Remove begining ", "
            string s = str.ToString();
            if (s.Length > 2 && s.Substring(0, 2) == ", ")
                s = s.Substring(2);
            return s;
        }

        /// <summary>
        /// A string such as "1.2,3" counts as id-like. Callers rule out blank strings first,
        /// because an empty string would also pass here.
        /// </summary>
        private bool IsKindOfId(string str)
        {
            foreach (char c in str)
            {
                if (!Char.IsDigit(c) && c != '.' && c != ',')
                    return false;
            }
            return true;
        }

    }
}
