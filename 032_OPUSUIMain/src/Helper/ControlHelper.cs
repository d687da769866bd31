/*
 * Small WinForms helpers. One converts a database value to a member of a given enum. One wraps a
 * label's text at word boundaries and grows the label one line height per line. One walks a
 * control tree and shows only the listed leaf controls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.Main.Helper
{
    public class ControlHelper
    {
        // Used by ctrlWebServiceTab: a column's number as a member of the default's enum; a
        // missing or unparsable value gives the default.
        public object ParseIntToEnum(object value, Enum defaultValue)
        {
            int number;
            if (value == null || value == DBNull.Value || !int.TryParse(value.ToString(), out number))
                return defaultValue;
            // Enum.ToObject accepts numbers that match no declared member, so an undeclared number
            // comes back as an enum value that prints as that number.
            return Enum.ToObject(defaultValue.GetType(), number);
        }

        public void FitTextToWinFormsLabel(int maxCharactersEachLine, Label label, int initialLabelHeight)
        {
            int labelHeight = initialLabelHeight;
            string[] words = label.Text.Split(' ');

            StringBuilder lineBuilder = new StringBuilder();
            StringBuilder textBuilder = new StringBuilder();

            foreach (string word in words)
            {
                // The length includes the trailing space after each earlier word; e.g. with a
                // limit of 10, "hello " (6) plus "world" (5) gives 11, so "hello " is emitted and
                // "world" starts the next line.
                if ((lineBuilder?.ToString() + word).Length > maxCharactersEachLine)
                {
                    // Emitted lines keep their trailing space; only the final line is trimmed
                    // below.
                    textBuilder.AppendLine(lineBuilder.ToString());
                    lineBuilder.Clear();
                    // Each break adds one initialLabelHeight, so text split into N lines leaves
                    // the label N times that height.
                    labelHeight += initialLabelHeight;
                }

                lineBuilder.Append(string.Format("{0} ", word));
            }

            if (lineBuilder.Length > 0)
            {
                textBuilder.AppendLine(lineBuilder.ToString().TrimEnd());
            }

            // Only the height changes; the width stays as it was.
            label.Size = new Size(label.Size.Width, labelHeight);
            label.Text = textBuilder.ToString();
        }

        public void FitTextToWinFormsLabel(int maxCharactersEachLine, Label label, int initialLabelHeight, string text)
        {
            label.Text = text;
            FitTextToWinFormsLabel(maxCharactersEachLine, label, initialLabelHeight);
        }

        /// <summary>
        /// Containers are only recursed into, and their own visibility is left untouched; every
        /// leaf not in the list is hidden, so the list must name all leaves meant to stay visible.
        /// </summary>
        public void SetControlVisibility(Control parent, List<Control> controlsVisible)
        {
            foreach (Control c in parent.Controls)
            {
                if (c.HasChildren)
                {
                    SetControlVisibility(c, controlsVisible);
                }
                else
                {
                    if (controlsVisible.Contains(c))
                    {
                        c.Visible = true;
                    }
                    else
                    {
                        c.Visible = false;
                    }
                }
            }
        }
    }
}
