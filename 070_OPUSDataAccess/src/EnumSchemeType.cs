namespace OPUS.DataAccess
{
    /// <summary>
    /// SchemeType of a Scheme row: 0 is the fixed scheme, the one GetScheme takes whatever its
    /// dates (OpusConvert.Converts6068To6080); the week index of a fixed scheme follows the calendar week.
    /// </summary>
    internal enum EnumSchemeType : short
    {
        Fixed = 0
    }
}
