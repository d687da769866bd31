/*
 * One-byte payload format codes; the explicit values 0x01 to 0x07 fix each format's number.
 */
namespace QuaroLin
{
    public enum PayloadFormats : byte
	{
        NexoRetailer = 0x01,
        SPDH         = 0x02,
		Binary       = 0x03,
        NexoTMS      = 0x04,
        NexoAquirer  = 0x05,
        OptomanyTransfer = 0x06,
        CommandOperation = 0x07
    }
}
