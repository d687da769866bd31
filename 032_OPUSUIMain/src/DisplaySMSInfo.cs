/*
 * Works out, for an SMS template, how many 160-character messages it will fill and how many
 * characters remain in the last one, and writes both values to the controls it is given.
 * Placeholders such as the first-name field are not measured by their own spelling: each
 * occurrence counts as a fixed number of characters that depends on its type, and the literal text
 * is measured after every placeholder is stripped out. Which spellings count as placeholders
 * depends on the UI culture, read once per instance into _dictionary. Both the counting pass and
 * the stripping pass get their spellings through GetMergeField, so they always agree on the table.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Its only state is the placeholder table fixed at construction, so one instance can serve
    /// repeated calls while the UI culture stays the same.
    /// </summary>
    public class DisplaySMSInfo
    {
        /// <summary>
        /// Example with English placeholders: "Hi [FIRSTNAME], see you at [TIME]" gives 9 + 24 = 33
        /// for the placeholders plus 16 literal characters, 49 in total, so one message with 111
        /// characters remaining.
        /// </summary>
        public void DisplayRemainingCharacters(String smsText, 
            OpusLabel labelNumberOfSms, 
            OpusLabel labelRemainingCharacters, 
            OpusTextBox textBoxRemainingCharacters)
        {
            // Counting works on the original text and stripping on its own copy, so neither pass
            // affects the other's result.
            int mergeFieldsCharacterLength = CalculateMergeFieldsLength(smsText);
            String smsTextWithoutMergeFields = RemoveMergeFieldsFromText(smsText);
            int totalNumberOfCharacters = mergeFieldsCharacterLength + smsTextWithoutMergeFields.Length;

            // Ceiling division by 160 without floating point: 160 characters gives (159 / 160) + 1
            // = 1 message and 161 gives 2. An empty text gives -1 / 160, which truncates to 0, so
            // it still reports one message.
            int numberOfSmsMessages = (totalNumberOfCharacters - 1) / 160 + 1;
            // Characters left before the next message boundary: 160 total gives 0, 161 gives 159,
            // and 0 gives 160.
            int numberOfRemainingCharacters = numberOfSmsMessages * 160 - totalNumberOfCharacters;

            textBoxRemainingCharacters.Text = numberOfRemainingCharacters.ToString();
            // The message count is appended directly to the resource prefix text, with no
            // separator added.
            labelNumberOfSms.Text = Resources.frmSMS_lblNumberOfSms + numberOfSmsMessages;
        }

        /// <summary>
        /// Splitting on the placeholder yields one more piece than there are occurrences, e.g.
        /// "[URL][URL]" splits into three pieces, giving 2. Split compares ordinally and matches do
        /// not overlap, so "[firstname]" in lower case is not counted and stays in the text as
        /// literal characters.
        /// </summary>
        int CountMergeFieldInText(String smsText, String mergeField)
        {
            return smsText.Split(new string[] { mergeField }, StringSplitOptions.None).Length -1;
        }

        /// <summary>
        /// Built by the field initializer when the instance is created, so later changes to
        /// CurrentUICulture do not affect an existing instance.
        /// </summary>
        Dictionary<MergeFieldType, String> _dictionary = GetDictionary();

        /// <summary>
        /// Each member has one entry in every language table and a fixed length in
        /// CalculateMergeFieldsLength.
        /// </summary>
        enum MergeFieldType { FirstName, LastName, Provider, Phone, Time, Url, Url1, Url2 }

        /// <summary>
        /// Each language table maps all eight enum members, so GetMergeField finds every key it is
        /// asked for.
        /// </summary>
        static Dictionary<MergeFieldType, string> DictionaryEnglish()
        {
            Dictionary<MergeFieldType, string> dictionaryEnglish = new Dictionary<MergeFieldType, string>
                                                                        {
                                                                        {MergeFieldType.FirstName, "[FIRSTNAME]"},
                                                                        {MergeFieldType.LastName, "[LASTNAME]"},
                                                                        {MergeFieldType.Provider, "[PROVIDER]"},
                                                                        {MergeFieldType.Phone, "[BUSINESSPHONE]"},
                                                                        {MergeFieldType.Time, "[TIME]"},
                                                                        {MergeFieldType.Url, "[URL]"},
                                                                        {MergeFieldType.Url1, "[URL1]"},
                                                                        {MergeFieldType.Url2, "[URL2]"},
                                                                        };
            return dictionaryEnglish;
        }

        static Dictionary<MergeFieldType, string> DictionaryNorwegian()
        {
            Dictionary<MergeFieldType, string> dictionaryNorwegian = new Dictionary<MergeFieldType, string>
                                                                        {
                                                                        {MergeFieldType.FirstName, "[FORNAVN]"},
                                                                        {MergeFieldType.LastName, "[ETTERNAVN]"},
                                                                        {MergeFieldType.Provider, "[BEHANDLER]"},
                                                                        {MergeFieldType.Phone, "[BUSINESSPHONE]"},
                                                                        {MergeFieldType.Time, "[TIDSPUNKT]"},
                                                                        {MergeFieldType.Url, "[URL]"},
                                                                        {MergeFieldType.Url1, "[URL1]"},
                                                                        {MergeFieldType.Url2, "[URL2]"},
                                                                        };
            return dictionaryNorwegian;
        }

        static Dictionary<MergeFieldType, string> DictionarySwedish()
        {
            Dictionary<MergeFieldType, string> dictionarySwedish = new Dictionary<MergeFieldType, string>
                                                                        {
                                                                           {MergeFieldType.FirstName, "[FÖRNAMN]"},
                                                                           {MergeFieldType.LastName, "[EFTERNAMN]"},
                                                                           {MergeFieldType.Provider, "[BEHANDLARE]"},
                                                                           {MergeFieldType.Phone, "[KLINIKENS TELEFON]"},
                                                                           {MergeFieldType.Time, "[TIDSANGIVELSE]"},
                                                                           {MergeFieldType.Url, "[URL]"},
                                                                           {MergeFieldType.Url1, "[URL1]"},
                                                                           {MergeFieldType.Url2, "[URL2]"},
                                                                        };
            return dictionarySwedish;
        }

        static Dictionary<MergeFieldType, string> DictionaryFinnish()
        {
            Dictionary<MergeFieldType, string> dictionaryFinnish = new Dictionary<MergeFieldType, string>
                                                                        {
                                                                            {MergeFieldType.FirstName, "[ETUNIMI]"},
                                                                            {MergeFieldType.LastName, "[SUKUNIMI]"},
                                                                            {MergeFieldType.Provider, "[KÄSITTELIJÄ]"},
                                                                            {MergeFieldType.Phone, "[BUSINESSPHONE]"},
                                                                            {MergeFieldType.Time, "[AIKA]"},
                                                                            {MergeFieldType.Url, "[URL]"},
                                                                            {MergeFieldType.Url1, "[URL1]"},
                                                                            {MergeFieldType.Url2, "[URL2]"},
                                                                        };
            return dictionaryFinnish;
        }

        static Dictionary<MergeFieldType, string> DictionaryIcelandic()
        {
            Dictionary<MergeFieldType, string> dictionaryIcelandic = new Dictionary<MergeFieldType, string>
                                                                        {
                                                                            {MergeFieldType.FirstName, "[FORNAFN]"},
                                                                            {MergeFieldType.LastName, "[EFTIRNAFN]"},
                                                                            {MergeFieldType.Provider, "[MEDFERDARADILI]"},
                                                                            {MergeFieldType.Phone, "[BUSINESSPHONE]"},
                                                                            {MergeFieldType.Time, "[TIMABOKUN]"},
                                                                            {MergeFieldType.Url, "[URL]"},
                                                                            {MergeFieldType.Url1, "[URL1]"},
                                                                            {MergeFieldType.Url2, "[URL2]"},
                                                                        };
            return dictionaryIcelandic;
        }

        /// <summary>
        /// Tags must match exactly, so a related culture such as "nn-NO" or "sv-FI" falls through
        /// to the English spellings.
        /// </summary>
        static Dictionary<MergeFieldType, String> GetDictionary()
        {
            String isoCode = CultureInfo.CurrentUICulture.IetfLanguageTag;
            if (isoCode == "nb-NO")
            {
                return DictionaryNorwegian();
            }
            if (isoCode == "sv-SE")
            {
                return DictionarySwedish();
            }
            if (isoCode == "fi-FI")
            {
                return DictionaryFinnish();
            }
            if (isoCode == "is-IS")
            {
                return DictionaryIcelandic();
            }
            return DictionaryEnglish();
        }

        /// <summary>
        /// Returns an empty string for a type missing from the table, but every table shown
        /// contains all types.
        /// </summary>
        String GetMergeField(MergeFieldType mergeField)
        {
            if(_dictionary.ContainsKey(mergeField))
                return _dictionary[mergeField];
            return "";
        }

        /// <summary>
        /// Each placeholder type is counted on the unstripped text and weighted by its own fixed
        /// character count. The three URL variants share one weight.
        /// </summary>
        int CalculateMergeFieldsLength(String smsText)
        {
            int numberOfFirstName = CountMergeFieldInText(smsText, GetMergeField(MergeFieldType.FirstName));
            int numberOfLastName = CountMergeFieldInText(smsText, GetMergeField(MergeFieldType.LastName));
            int numberOfProvider = CountMergeFieldInText(smsText, GetMergeField(MergeFieldType.Provider));
            int numberOfPhone = CountMergeFieldInText(smsText, GetMergeField(MergeFieldType.Phone));
            int numberOfTime = CountMergeFieldInText(smsText, GetMergeField(MergeFieldType.Time));
            int numberOfUrl = CountMergeFieldInText(smsText, GetMergeField(MergeFieldType.Url));
            int numberOfUrl1 = CountMergeFieldInText(smsText, GetMergeField(MergeFieldType.Url1));
            int numberOfUrl2 = CountMergeFieldInText(smsText, GetMergeField(MergeFieldType.Url2));

            // Example: two [URL] and one [URL1] give 3 * 14 = 42, and one [LASTNAME] adds 11, for
            // 53.
            return numberOfFirstName * 9 + numberOfLastName * 11 + numberOfProvider * 11 + numberOfPhone * 8 + numberOfTime * 24 + (numberOfUrl + numberOfUrl1 + numberOfUrl2) * 14;
        }

        /// <summary>
        /// Split followed by Join with an empty string removes every occurrence, e.g.
        /// "a[TIME]b[TIME]" becomes "ab".
        /// </summary>
        String RemoveMergeField(String smsText, String mergeField)
        {
            String[] smsTextArray = smsText.Split(new String[] { mergeField }, StringSplitOptions.None);
            return String.Join("", smsTextArray); ;
        }

        /// <summary>
        /// Removes the placeholders one type after another, so only the literal text remains and
        /// its Length can be added to the placeholder allowance.
        /// </summary>
        String RemoveMergeFieldsFromText(String smsText)
        {
            smsText = RemoveMergeField(smsText, GetMergeField(MergeFieldType.FirstName));
            smsText = RemoveMergeField(smsText, GetMergeField(MergeFieldType.LastName));
            smsText = RemoveMergeField(smsText, GetMergeField(MergeFieldType.Provider));
            smsText = RemoveMergeField(smsText, GetMergeField(MergeFieldType.Phone));
            smsText = RemoveMergeField(smsText, GetMergeField(MergeFieldType.Time));
            smsText = RemoveMergeField(smsText, GetMergeField(MergeFieldType.Url));
            smsText = RemoveMergeField(smsText, GetMergeField(MergeFieldType.Url1));
            smsText = RemoveMergeField(smsText, GetMergeField(MergeFieldType.Url2));
            return smsText;
        }
    }
}
