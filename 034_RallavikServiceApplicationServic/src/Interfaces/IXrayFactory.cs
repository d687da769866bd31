/*
 * Returns an IXRay chosen by a provider name passed as a string.
 */
namespace Rallavik.Service.ApplicationServices.Interfaces;

public interface IXrayFactory
{
    IXRay Create(string xrayProvider);
}
