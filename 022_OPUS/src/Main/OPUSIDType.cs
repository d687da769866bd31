// 032's licence profile window asks MainWebService.GetNewOPUSID for a new business or employee OPUSID with these
// values in its three byte arguments (business, employee, patient), which go to the bit parameters @Business,
// @Employee, @Patient of 070's SelectNewOPUSID: None asks for no number of that kind, any other value for one. No
// other code gives values: None is 0, the others the next free ones.
namespace OPUS.Main
{
    public enum OPUSIDType : byte
    {
        None = 0,
        Business = 1,
        Employee = 2
    }
}
