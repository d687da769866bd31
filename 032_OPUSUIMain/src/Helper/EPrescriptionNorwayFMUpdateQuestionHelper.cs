/*
 * Maintains a block of imported text between a start marker and an end marker inside a free-text
 * field. FMInfo.Prescription selects one marker pair and every other FMInfo value selects the
 * other. AddFMInfoToText writes or rewrites the block, GetSavedFMText reads back what lies between
 * the markers, and ReplaceSavedFMText replaces the block while keeping the text around it. All
 * three find markers through StartSectionPosition and EndSectionPosition, which give the first
 * occurrence or -1.
 */
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Enums;

namespace OPUS.UI.Main.Helper
{
    public class EPrescriptionNorwayFMUpdateQuestionHelper
    {
        private const string _fmCaveStart = "Cave fra FM start:";
        private const string _fmCaveEnd = "Cave fra FM slutt.";
        private const string _fmPrescriptionStart = "Lib fra FM start:";
        private const string _fmPrescriptionEnd = "Lib fra FM slutt.";

        public EPrescriptionNorwayFMUpdateQuestionHelper()
        {
        }

        /// <summary>
        /// fmText is trimmed first, so it must not be null. Null or empty defaultText yields only
        /// the block. With both markers present, the old inner text is replaced:
        /// "A\r\n&lt;start&gt;\r\nold\r\n&lt;end&gt;\r\nB" with "new" becomes
        /// "A\r\n&lt;start&gt;\r\nnew\r\n&lt;end&gt;\r\nB". Otherwise the first occurrence of a
        /// lone marker is removed, and a full block is appended after a line break.
        /// </summary>
        public string AddFMInfoToText(string defaultText, string fmText, FMInfo fmInfo)
        {
            fmText = fmText.Trim();
            string fmStart = _fmCaveStart;
            string fmEnd = _fmCaveEnd;
            if (fmInfo == FMInfo.Prescription)
            {
                fmStart = _fmPrescriptionStart;
                fmEnd = _fmPrescriptionEnd;
            }
            if (String.IsNullOrEmpty(defaultText))
            {
                defaultText = fmStart + Environment.NewLine + fmText + Environment.NewLine + fmEnd;
                return defaultText;
            }
            bool startSectionExists = (StartSectionPosition(defaultText, fmInfo) != -1) ? true : false;
            bool endSectionExists = (EndSectionPosition(defaultText, fmInfo) != -1) ? true : false;

            //merge both
            if (startSectionExists && endSectionExists)
            {
                // Text before the start marker, without trailing whitespace. It is empty when the
                // marker is at index 0, so the result then starts with a line break.
                var defaultStart = defaultText.Substring(0, StartSectionPosition(defaultText, fmInfo)).TrimEnd(null);
                // Begins at the end marker, which keeps the marker and everything after it.
                var defaultEnd = defaultText.Substring(EndSectionPosition(defaultText, fmInfo), (defaultText.Length - EndSectionPosition(defaultText, fmInfo))).TrimEnd(null);

                defaultText = defaultStart + Environment.NewLine + fmStart + Environment.NewLine + fmText + Environment.NewLine + defaultEnd;
                return defaultText;
            }
            if (startSectionExists && !endSectionExists)
            {
                // Drops the lone start marker so it does not remain ahead of the appended block.
                defaultText = defaultText.Remove(StartSectionPosition(defaultText, fmInfo), fmStart.Length);
            }
            else
                if (!startSectionExists && endSectionExists)
                {
                    defaultText = defaultText.Remove(EndSectionPosition(defaultText, fmInfo), fmEnd.Length);
                }
            defaultText = defaultText + Environment.NewLine + fmStart + Environment.NewLine + fmText + Environment.NewLine + fmEnd;
            return defaultText;
        }

        /// <summary>
        /// Returns the untrimmed text between the markers. The prefix up to the end of the start
        /// marker is cut first, and the end marker is then searched again in the shorter text, so
        /// "x&lt;start&gt;\r\nabc\r\n&lt;end&gt;y" gives "\r\nabc\r\n". With one marker, only its
        /// first occurrence is removed; with none, the text is returned unchanged.
        /// </summary>
        public string GetSavedFMText(string savedFMText, FMInfo fmInfo)
        {
            string fmStart = _fmCaveStart;
            string fmEnd = _fmCaveEnd;
            if (fmInfo == FMInfo.Prescription)
            {
                fmStart = _fmPrescriptionStart;
                fmEnd = _fmPrescriptionEnd;
            }
            bool startSectionExists = (StartSectionPosition(savedFMText, fmInfo) != -1) ? true : false;
            bool endSectionExists = (EndSectionPosition(savedFMText, fmInfo) != -1) ? true : false;
            if (startSectionExists && endSectionExists)
            {
                int startPos = StartSectionPosition(savedFMText, fmInfo);
                savedFMText = savedFMText.Remove(0, startPos + fmStart.Length);
                startPos = EndSectionPosition(savedFMText, fmInfo);
                savedFMText = savedFMText.Substring(0, startPos);
            }
            else
                if (!startSectionExists && endSectionExists)
                {
                    int startPos = EndSectionPosition(savedFMText, fmInfo);
                    savedFMText = savedFMText.Remove(startPos, fmEnd.Length);
                }
                else
                    if (startSectionExists && !endSectionExists)
                    {
                        int startPos = StartSectionPosition(savedFMText, fmInfo);
                        savedFMText = savedFMText.Remove(startPos, fmStart.Length);
                    }
            return savedFMText;
        }

        /// <summary>
        /// Builds part1 + new block + part3. With both markers, part1 is the text before the start
        /// marker and part3 the text after the end marker, both kept as they are. With one marker,
        /// Replace removes every occurrence of it and the rest becomes part1; with none, the whole
        /// text becomes part1. In those cases a line break separates part1 from the block.
        /// </summary>
        public string ReplaceSavedFMText(string savedFMText, string newFMText, FMInfo fmInfo)
        {
            string fmStart = _fmCaveStart;
            string fmEnd = _fmCaveEnd;
            if (fmInfo == FMInfo.Prescription)
            {
                fmStart = _fmPrescriptionStart;
                fmEnd = _fmPrescriptionEnd;
            }
            string part1 = "";
            string part3 = "";
            bool startSectionExists = (StartSectionPosition(savedFMText, fmInfo) != -1) ? true : false;
            bool endSectionExists = (EndSectionPosition(savedFMText, fmInfo) != -1) ? true : false;
            if (startSectionExists && endSectionExists)
            {
                part1 = savedFMText.Substring(0, StartSectionPosition(savedFMText, fmInfo));
                int startPos = EndSectionPosition(savedFMText, fmInfo) + fmEnd.Length;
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
                        part1 = savedFMText.Replace(fmEnd, "") + Environment.NewLine;
                    }
                    else
                        if (startSectionExists && !endSectionExists)
                        {
                            part1 = savedFMText.Replace(fmStart, "") + Environment.NewLine;
                        }
            // An empty default makes AddFMInfoToText return only the marker block around the
            // trimmed newFMText.
            return part1 + AddFMInfoToText("", newFMText, fmInfo) + part3;
        }
        /// <summary>
        /// string.IndexOf(string) compares using the current culture; the result is -1 when the
        /// marker is absent.
        /// </summary>
        private int StartSectionPosition(string text, FMInfo fmInfo)
        {
            string fmStart = _fmCaveStart;
            if (fmInfo == FMInfo.Prescription)
            {
                fmStart = _fmPrescriptionStart;
            }
            return text.IndexOf(fmStart);
        }
        private int EndSectionPosition(string text, FMInfo fmInfo)
        {
            string fmEnd = _fmCaveEnd;
            if (fmInfo == FMInfo.Prescription)
            {
                fmEnd = _fmPrescriptionEnd;
            }
            return text.IndexOf(fmEnd);
        }
    }
}
