using System;

namespace Rallavik.SkaPa
{
    /// <summary>
    /// Holds attributes of Field depending on infomation supplied from SkaPa 
    /// document: Filkravsbeskrivning_Odontologi_V2.09.pdf
    /// </summary>
    public sealed class SkaPaFileFieldAttributesAttribute : Attribute
    {
        /// <summary>
        /// DataType given to constructor defines Datatype of field value 
        /// (N: Numeric value, X: Alphanumeric value).
        /// </summary>
        public SkaPaFileFieldDataType DataType { get; private set; }

        /// <summary>
        /// Length given to the constructor specifies maximum number of characters in field value.
        /// </summary>
        public int Length { get; private set; }

        /// <summary>
        /// Optionality given to the constructor specifies if field is (M: "Mandatory" or (O: "Optional").
        /// </summary>
        public SkaPaFileFieldOptionalityType Optionality { get; private set; }
        
        /// <summary>
        /// The constructor is internal, so only this assembly can attach these attributes to field
        /// types.
        /// </summary>
        internal SkaPaFileFieldAttributesAttribute(SkaPaFileFieldDataType dataType, 
                                                   int length, 
                                                   SkaPaFileFieldOptionalityType optionality)
        {
            // Length is the maximum number of characters that ValidateField allows in the field
            // text.
            DataType = dataType;
            Length = length;
            Optionality = optionality;
        }
    }
}
