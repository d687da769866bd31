/*
 * Plain holder of four nullable timestamps, LastVibUpdate, LastCaveUpdate, LastTakstUpdate and
 * LastUpdateMax, with no logic.
 */
using System;

namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public class ReadLastVibCaveUpdateResponse
    {
        public DateTime? LastVibUpdate { get; set; }
        public DateTime? LastCaveUpdate { get; set; }
        public DateTime? LastTakstUpdate { get; set; }
        public DateTime? LastUpdateMax { get; set; }
    }
}
