/*
 * Holds one export field's text together with its field type and an optional list of allowed
 * values. ValidateField checks the text against the type's length, optionality and data type and
 * against that list, collecting a message for every failed rule, so an empty list means the text
 * passed.
 */
using System;
using System.Collections.Generic;

namespace Rallavik.SkaPa
{
    public class SkaPaFileField
    {
        public SkaPaFileFieldType FieldType { get; set; }
        public List<string> ValidValues { get; set; }
        public string Text { get; set; }

        public SkaPaFileField(SkaPaFileFieldType fieldType)
        {
            FieldType = fieldType;
            Text = "";
            ValidValues = new List<string>();
        }

        /// <summary>
        /// The list is stored as given, not copied, so later changes by the caller are seen by
        /// ValidateField; passing null makes ValidateField throw at ValidValues.Count.
        /// </summary>
        public SkaPaFileField(SkaPaFileFieldType fieldType, List<string> validValues)
        {
            FieldType = fieldType;
            Text = "";
            ValidValues = validValues;
        }

        /// <summary>
        /// Text must not be null: the setter accepts null, but the first check reads Text.Length.
        /// </summary>
        public List<string> ValidateField()
        {
            // Test Field length 
            var errorMessages = new List<string>();

            if (Text.Length > FieldType.GetSkaPaFileFieldTypeLength())
            {
                errorMessages.Add("Number of characters in input value (" + Text + ") are " + Text.Length
                                  + ". The value in Field Type: " + FieldType.GetType().GetEnumName(FieldType)
                                  + " can hold a maximum of "
                                  + FieldType.GetSkaPaFileFieldTypeLength() + " characters .");
            }
            if (FieldType.GetSkaPaFileFieldTypeOptionality() == SkaPaFileFieldOptionalityType.OBL)
            {
                // Only the empty string counts as missing, so a single space passes this check.
                if (Text == "")
                {
                    errorMessages.Add("Field Type: " + FieldType.GetType().GetEnumName(FieldType) + " is a mandatory field but has no value.");
                }
            }
            // Numeric fields must parse as int, so an empty optional numeric field still fails
            // here, as do digit strings beyond the int range; a leading minus sign passes.
            if (FieldType.GetSkaPaFileFieldTypeDataType() == SkaPaFileFieldDataType.N)
            {
                int numericVal = 0;
                if (!int.TryParse(Text, out numericVal))
                {
                    errorMessages.Add("The input value (" + Text + ") for Field Type: " + FieldType.GetType().GetEnumName(FieldType) + " is not valid number.");
                }
            }
            // An empty list allows any value. The message lists each valid value followed by ", ",
            // including the last one.
            if (ValidValues.Count > 0)
            {
                if (!ValidValues.Contains(Text))
                {
                    string str = "The input value (" + Text + ") for Field Type: " + FieldType.GetType().GetEnumName(FieldType) + " is not a valid value. Valid values are: ";
                    foreach (string s in ValidValues)
                    {
                        str += s + ", ";
                    }
                    errorMessages.Add(str);
                }
            }
            return errorMessages;
        }
    }
}
