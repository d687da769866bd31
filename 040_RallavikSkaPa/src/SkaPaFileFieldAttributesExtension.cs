
/*
 * Exposes the three properties of the SkaPaFileFieldAttributesAttribute on a SkaPaFileFieldType
 * value as extension methods. Each call reads the attribute again through GetAttribute and returns
 * its Length, Optionality or DataType, and SkaPaFileRowBase uses the Length to truncate and pad
 * fields.
 */
namespace Rallavik.SkaPa
{
    public static class SkaPaFileFieldAttributesExtension
    {
        public static int GetSkaPaFileFieldTypeLength(this SkaPaFileFieldType fieldType)
        {
            return fieldType.GetAttribute<SkaPaFileFieldAttributesAttribute>().Length;
        }

        public static SkaPaFileFieldOptionalityType GetSkaPaFileFieldTypeOptionality(this SkaPaFileFieldType fieldType)
        {
            return fieldType.GetAttribute<SkaPaFileFieldAttributesAttribute>().Optionality;
        }

        public static SkaPaFileFieldDataType GetSkaPaFileFieldTypeDataType(this SkaPaFileFieldType fieldType)
        {
            return fieldType.GetAttribute<SkaPaFileFieldAttributesAttribute>().DataType;
        }
    }
}
