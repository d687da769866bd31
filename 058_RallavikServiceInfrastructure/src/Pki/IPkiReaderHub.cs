/*
 * Declares how PKI reader device state is pushed to hub clients.
 */
using Rallavik.Service.Domain.Features.Pki;

namespace Rallavik.Service.Infrastructure.Pki;

public interface IPkiReaderHub
{
    Task ReceiveDeviceStatus(PkiDeviceState state);
}
