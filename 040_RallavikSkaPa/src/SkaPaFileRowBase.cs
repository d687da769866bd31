/*
 * Turns a row's fields into one text line and appends it to a file. Derived rows fill the static
 * SkaPaFileFields list in column order and then call BaseWriteRowToFile. That method truncates
 * each field, fills empty fields with -2, joins the texts by padding or tabs, and writes the line
 * in windows-1252. Any exception is logged and reported as false.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Text;
using log4net;

namespace Rallavik.SkaPa
{
    public class SkaPaFileRowBase
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// The list is static, so one list is shared by every row instance; each derived
        /// WriteRowToFile clears it before adding its own fields.
        /// </summary>
        protected static List<SkaPaFileField> SkaPaFileFields { get; set; }

        /// <summary>
        /// Every new row replaces the shared list with a new empty one.
        /// </summary>
        public SkaPaFileRowBase()
        {
            SkaPaFileFields = new List<SkaPaFileField>();
        }

        protected bool BaseWriteRowToFile(string filePath, bool fieldTabSeparator)
        {
            var writeResult = false;
            try
            {

                var row = string.Empty;
                var formatErrors = new List<string>();

                foreach (var skaPaFileField in SkaPaFileFields)
                {
                    // If too long, truncate!
                    if (skaPaFileField.Text.Length > skaPaFileField.FieldType.GetSkaPaFileFieldTypeLength())
                    {
                        // This changes the field's Text itself: ABCDEFG with a length of 5 becomes
                        // ABCDE and stays shortened after the call.
                        skaPaFileField.Text = skaPaFileField.Text.Remove(skaPaFileField.FieldType.GetSkaPaFileFieldTypeLength());
                    }

                    // If empty - use -2
                    if (skaPaFileField.Text.Trim() == string.Empty)
                    {
                        // This check runs after the length check, so the placeholder itself is not
                        // truncated. A null Text throws on the Length read above, and the catch
                        // then returns false.
                        skaPaFileField.Text = "-2";
                    }

                    // Tab mode appends a tab after every field, the last one included. Fixed mode
                    // pads with spaces, so AB in a field of length 5 becomes AB followed by three
                    // spaces.
                    if (fieldTabSeparator)
                        row = row + skaPaFileField.Text + "\t";
                    else
                        row = row + skaPaFileField.Text.PadRight(skaPaFileField.FieldType.GetSkaPaFileFieldTypeLength());
                }

                if (formatErrors.Count > 0)
                {
                    var errorMessage = "----- Error in SkaPaFileRowBase ----- writing to file : " + filePath + " : ";
                    foreach (var formatError in formatErrors)
                    {
                        errorMessage = errorMessage + formatError + " ----- ";
                    }
                    errorMessage = errorMessage + "Row not added to file: " + row;

                    throw new ArgumentException(errorMessage);
                }
                
                // FileMode.Append creates the file if it is missing and writes at its end, so
                // repeated calls add one line each; WriteLine adds the line terminator.
                using (var fileStream = new FileStream(filePath, FileMode.Append))
                using (var skaPaFileStreamWriter = new StreamWriter(fileStream, Encoding.GetEncoding("windows-1252")))
                {
                    skaPaFileStreamWriter.WriteLine(row);
                }

                writeResult = true;
            }
            catch (Exception ex)
            {
                Logger.Error(ex.ToString());
            }

            return writeResult;
        }
    }
}
