/*
 * Declares a parent holding one IHealthcareProfessional through a settable property and a
 * CreateHealthcareProfessional method that returns one.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IHealthcareProfessionalParent.
    /// </summary>
    public interface IHealthcareProfessionalParent
    {
        IHealthcareProfessional HealthcareProfessional { get; set; }

        IHealthcareProfessional CreateHealthcareProfessional();
    }
}
