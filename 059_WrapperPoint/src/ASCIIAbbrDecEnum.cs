/*
 * Maps ASCII control-code abbreviations to their decimal byte values.
 */
namespace WrapperPoint
{
    public enum ASCIIAbbrDecEnum
    {
        STX = 2, ETX = 3, ENQ = 5, ACK = 6, ETB = 17, NAK = 21
    };
}
