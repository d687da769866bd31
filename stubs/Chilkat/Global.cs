// Stand-in for Chilkat.Global: the library's unlock (licence) call. No key is made here, so the
// unlock always refuses and the status stays 0; the stand-in classes work without it.
namespace Chilkat
{
    public class Global
    {
        public int UnlockStatus { get; private set; }

        public bool UnlockBundle(string unlockCode)
        {
            UnlockStatus = 0;
            return false;
        }
    }
}
