// A coded diagnosis of a remittance or response (KITH InfItem).
using System;

namespace OPUS.BusinessLogic.Entities
{
    [Serializable]
    public class Diagnosis
    {
        public string Code { get; set; }
        public string Name { get; set; }
    }
}
