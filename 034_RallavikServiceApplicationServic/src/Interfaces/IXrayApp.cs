/*
 * Contract for something started by one call with no arguments or result.
 */
namespace Rallavik.Service.ApplicationServices.Interfaces;

public interface IXrayApp
{
    void Start();
}
