/*
 * Finds the local IPv4 address the system would route outbound traffic through; connecting a UDP
 * socket sends no packet but fixes the local endpoint.
 */
using System.Net;
using System.Net.Sockets;

namespace Rallavik.Online.Infrastructure.Utils.Networking;

public static class IpAddressUtils
{
    public static string GetLocalIpAddress()
    {
        using var socket = new Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.IP);
        socket.Connect("8.8.8.8", 65530);
        var endPoint = socket.LocalEndPoint as IPEndPoint;
        return endPoint.Address.ToString();
    }
}
