/*
 * Journal entry status values plus a [Flags] bitmask of tooth surfaces. Each single member is one
 * bit, while Buccal, Occlusal, Palatinal and Lingual each name a pair of bits.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    public enum JournalEntryStatus
    {
        Status = 0,
        Finding = 1,
        Diagnosis = 2,
        Planned = 3,
        Completed = 4
    }

    [Flags]
    public enum SurfaceTypes
    {
       None = 0,

       DistalBuccal = 1,
       MesialBuccal = 2,
       /// <summary>
       /// HasFlag(Buccal) is true only when both bits are set, so DistalBuccal alone (1) fails
       /// while 1|2 = 3 passes.
       /// </summary>
       Buccal = DistalBuccal | MesialBuccal, /*3*/

       Distal = 4,
       Occlusal1 = 8,
       Occlusal2 = 16,
       Occlusal = Occlusal1 | Occlusal2, /*24*/
       Mesial = 32,

       DistalPalatinal = 64,
       MesialPalatinal = 128, 
       Palatinal = DistalPalatinal | MesialPalatinal, /*192*/

       DistalLingual = 256, 
       MesialLingual = 512, 
       Lingual = DistalLingual | MesialLingual, /*768*/

       TriangleLingualTop = 1024,
       TriangleLingualBottom = 2048, 
       TriangleBuccalLeft = 4096, 
       TriangleBuccalRight = 8192, 

       RootCanalSingle = 16384, 
       RootCanalLeft = 32768,
       RootCanalMiddle = 65536, 
       RootCanalRight = 131072 
    }
}
