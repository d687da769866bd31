/*
 * Writes, reads and replaces a block of text held between a start and an end marker inside a
 * larger free-text value. FMInfo.Prescription selects the Lib marker pair and any other value
 * selects the Cave pair. AddInfoToText inserts or rewrites the block, and GetSavedText returns
 * what sits between the markers. ReplaceSavedText builds new text around a fresh block by calling
 * AddInfoToText with an empty default. Marker lookups go through StartSectionPosition and
 * EndSectionPosition, which report the first occurrence or -1, and the class keeps no state beyond
 * its constant markers.
 */
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Enums;

namespace OPUS.UI.Main.Helper
{
    public class SFMUpdateQuestionHelper
    {
        private const string _sfmCaveStart = "Cave fra SFM start:";
        private const string _sfmCaveEnd = "Cave fra SFM slutt.";
        private const string _sfmPrescriptionStart = "Lib fra SFM start:";
        private const string _sfmPrescriptionEnd = "Lib fra SFM slutt.";

        public SFMUpdateQuestionHelper()
        {
        }

        /// <summary>
        /// fmText is trimmed first and so must not be null. An empty defaultText gives just the
        /// start marker, text and end marker on three lines. When both markers exist, the content
        /// between them is swapped for fmText, keeping the text before (trailing whitespace
        /// removed) and the text from the end marker on. Otherwise a lone marker's first occurrence
        /// is dropped and a new block is appended after a line break.
        /// </summary>
        public string AddInfoToText(string defaultText, string fmText, FMInfo fmInfo)
        {
            fmText = fmText.Trim();
            string sfmStart = _sfmCaveStart;
            string sfmEnd = _sfmCaveEnd;
            if (fmInfo == FMInfo.Prescription)
            {
                sfmStart = _sfmPrescriptionStart;
                sfmEnd = _sfmPrescriptionEnd;
            }
            if (String.IsNullOrEmpty(defaultText))
            {
                defaultText = sfmStart + Environment.NewLine + fmText + Environment.NewLine + sfmEnd;
                return defaultText;
            }
            bool startSectionExists = (StartSectionPosition(defaultText, fmInfo) != -1) ? true : false;
            bool endSectionExists = (EndSectionPosition(defaultText, fmInfo) != -1) ? true : false;

            //merge both
            if (startSectionExists && endSectionExists)
            {
                var defaultStart = defaultText.Substring(0, StartSectionPosition(defaultText, fmInfo)).TrimEnd(null);
                // Starts at the end marker, so the marker is kept and only the old inner text is
                // replaced.
                var defaultEnd = defaultText.Substring(EndSectionPosition(defaultText, fmInfo), (defaultText.Length - EndSectionPosition(defaultText, fmInfo))).TrimEnd(null);

                defaultText = defaultStart + Environment.NewLine + sfmStart + Environment.NewLine + fmText + Environment.NewLine + defaultEnd;
                return defaultText;
            }
            if (startSectionExists && !endSectionExists)
            {
                defaultText = defaultText.Remove(StartSectionPosition(defaultText, fmInfo), sfmStart.Length);
            }
            else
                if (!startSectionExists && endSectionExists)
                {
                    // Removing the lone end marker keeps it from remaining above the appended
                    // block.
                    defaultText = defaultText.Remove(EndSectionPosition(defaultText, fmInfo), sfmEnd.Length);
                }
            defaultText = defaultText + Environment.NewLine + sfmStart + Environment.NewLine + fmText + Environment.NewLine + sfmEnd;
            return defaultText;
        }

        /// <summary>
        /// With both markers, returns the untrimmed text between them, e.g.
        /// "&lt;start&gt;\r\nabc\r\n&lt;end&gt;" gives "\r\nabc\r\n". The end marker is looked up
        /// again after the prefix is cut, because removing the prefix shifts all positions. With
        /// one marker, only that marker's first occurrence is removed and the rest returned; with
        /// neither, the input comes back as is.
        /// </summary>
        public string GetSavedText(string savedFMText, FMInfo fmInfo)
        {
            string sfmStart = _sfmCaveStart;
            string sfmEnd = _sfmCaveEnd;
            if (fmInfo == FMInfo.Prescription)
            {
                sfmStart = _sfmPrescriptionStart;
                sfmEnd = _sfmPrescriptionEnd;
            }
            bool startSectionExists = (StartSectionPosition(savedFMText, fmInfo) != -1) ? true : false;
            bool endSectionExists = (EndSectionPosition(savedFMText, fmInfo) != -1) ? true : false;
            if (startSectionExists && endSectionExists)
            {
                int startPos = StartSectionPosition(savedFMText, fmInfo);
                savedFMText = savedFMText.Remove(0, startPos + sfmStart.Length);
                startPos = EndSectionPosition(savedFMText, fmInfo);
                savedFMText = savedFMText.Substring(0, startPos);
            }
            else
                if (!startSectionExists && endSectionExists)
                {
                    int startPos = EndSectionPosition(savedFMText, fmInfo);
                    savedFMText = savedFMText.Remove(startPos, sfmEnd.Length);
                }
                else
                    if (startSectionExists && !endSectionExists)
                    {
                        int startPos = StartSectionPosition(savedFMText, fmInfo);
                        savedFMText = savedFMText.Remove(startPos, sfmStart.Length);
                    }
            return savedFMText;
        }

        /// <summary>
        /// Returns part1, a fresh block and part3. With both markers, part1 and part3 are the
        /// untouched text before the start marker and after the end marker. With one marker,
        /// String.Replace removes every occurrence of it and the rest plus a line break becomes
        /// part1; with none, the whole text plus a line break does. part3 is empty except in the
        /// both-markers case.
        /// </summary>
        public string ReplaceSavedText(string savedFMText, string newFMText, FMInfo fmInfo)
        {
            string sfmStart = _sfmCaveStart;
            string sfmEnd = _sfmCaveEnd;
            if (fmInfo == FMInfo.Prescription)
            {
                sfmStart = _sfmPrescriptionStart;
                sfmEnd = _sfmPrescriptionEnd;
            }
            string part1 = "";
            string part3 = "";
            bool startSectionExists = (StartSectionPosition(savedFMText, fmInfo) != -1) ? true : false;
            bool endSectionExists = (EndSectionPosition(savedFMText, fmInfo) != -1) ? true : false;
            if (startSectionExists && endSectionExists)
            {
                part1 = savedFMText.Substring(0, StartSectionPosition(savedFMText, fmInfo));
                int startPos = EndSectionPosition(savedFMText, fmInfo) + sfmEnd.Length;
                part3 = savedFMText.Remove(0, startPos);
            }
            else
                if (!startSectionExists && !endSectionExists)
                {
                    part1 = savedFMText + Environment.NewLine;
                }
                else
                    if (!startSectionExists && endSectionExists)
                    {
                        part1 = savedFMText.Replace(sfmEnd, "") + Environment.NewLine;
                    }
                    else
                        if (startSectionExists && !endSectionExists)
                        {
                            part1 = savedFMText.Replace(sfmStart, "") + Environment.NewLine;
                        }
            return part1 + AddInfoToText("", newFMText, fmInfo) + part3;
        }
        /// <summary>
        /// Position of the first start marker chosen by fmInfo, or -1 when it is absent.
        /// </summary>
        private int StartSectionPosition(string text, FMInfo fmInfo)
        {
            string sfmStart = _sfmCaveStart;
            if (fmInfo == FMInfo.Prescription)
            {
                sfmStart = _sfmPrescriptionStart;
            }
            return text.IndexOf(sfmStart);
        }
        private int EndSectionPosition(string text, FMInfo fmInfo)
        {
            string sfmEnd = _sfmCaveEnd;
            if (fmInfo == FMInfo.Prescription)
            {
                sfmEnd = _sfmPrescriptionEnd;
            }
            return text.IndexOf(sfmEnd);
        }
    }    
}
