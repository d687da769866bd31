/*
 * A tooth placed in 3D space: SetPosition takes x, y and z, Rotate takes a Vector3D axis and an
 * angle, and Id identifies the tooth.
 */
using System.Windows.Media.Media3D;
using OPUS.BusinessLogic.Entities.Journal;

namespace OPUS.BusinessLogic.Interfaces.Journal
{
    public interface ITooth
    {
        void SetPosition(double x, double y, double z);
        void Rotate(Vector3D axis, double angle);
        ToothIdentifier Id { get; set; }
    }
}
