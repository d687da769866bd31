
/*
 * Tooth life-cycle states, each with a five-digit string, a digit and a label. Missing alone has
 * an extra 0, and Missing and Lost share the digit 5.
 */
namespace Rallavik.SkaPa
{
    public enum LifeCycleCodeType
    {
        [SkaPaOpusValue("10300", "5", "0", "Ej befintlig")]
        Missing,
        [SkaPaOpusValue("10400", "2", "Avstannad i utveckling")]
        Impacted,
        [SkaPaOpusValue("10100", "3", "Frisk normal tand")]
        HealthyNormalTooth,
        [SkaPaOpusValue("10200", "3", "Frisk melke tand")]
        HealthyBabyTooth,
        [SkaPaOpusValue("28000", "5", "Förlorad")]
        Lost
    }
}
