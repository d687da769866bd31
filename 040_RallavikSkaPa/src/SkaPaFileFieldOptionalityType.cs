namespace Rallavik.SkaPa
{
    /// <summary>
    /// Marks a field in the register file as mandatory, optional or not given.
    /// </summary>
    public enum SkaPaFileFieldOptionalityType
    {
        OBL, //Obligatorisk
        VAL, //Valfri
        NA //Ej angiven
    }
}
