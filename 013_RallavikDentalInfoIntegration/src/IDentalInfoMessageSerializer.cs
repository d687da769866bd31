/*
 * Converts messages to bytes and back; dataLength limits how many leading bytes are read.
 */
namespace Rallavik.DentalInfoIntegration
{
    public interface IDentalInfoMessageSerializer
    {
        DentalInfoMessage Deserialize(byte[] data);
        DentalInfoMessage Deserialize(byte[] data, int dataLength);

        byte[] Serialize(DentalInfoMessage message);
    }
}
