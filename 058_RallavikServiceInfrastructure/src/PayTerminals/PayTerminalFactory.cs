/*
 * Resolves a terminal implementation from the service provider according to settings.Type, assigns
 * the settings to it and returns it. The two public methods differ only in the interface they
 * return. Types other than Belrirex and SwedbankPay throw a CoreException.
 */
using System;
using Microsoft.Extensions.DependencyInjection;
using Rallavik.Service.ApplicationServices.Features.PayTerminals;
using Rallavik.Service.Domain.Exceptions;

namespace Rallavik.Service.Infrastructure.PayTerminals;

public class PayTerminalFactory : IPayTerminalFactory
{
    private readonly IServiceProvider _provider;

    public PayTerminalFactory(IServiceProvider provider)
    {
        _provider = provider;
    }

    public IPayTerminalDevice CreatePayTerminalInstance(PayTerminalSettings settings)
    {
        switch (settings.Type)
        {
            case PayTerminalTypeCloud.Belrirex:
                var belrirexTerminal = _provider.GetService<BelrirexPayTerminal>();
                // Settings must be set before the terminal is used, because BelrirexPayTerminal
                // reads its IP address and operator id when building requests.
                belrirexTerminal.Settings = settings;
                return belrirexTerminal;
            case PayTerminalTypeCloud.SwedbankPay:
                var swedbankPayEETerminal = _provider.GetService<SwedbankPayTerminal>();
                swedbankPayEETerminal.Settings = settings;
                return swedbankPayEETerminal;
            default:
                throw new CoreException("Not supported device integration");
        }
    }

    public IPayTerminalSettings CreatePayTerminal(PayTerminalSettings settings)
    {
        switch (settings.Type)
        {
            case PayTerminalTypeCloud.Belrirex:
                var belrirexTerminal = _provider.GetService<BelrirexPayTerminal>();
                belrirexTerminal.Settings = settings;
                return belrirexTerminal;
            case PayTerminalTypeCloud.SwedbankPay:
                var swedbankPayEETerminal = _provider.GetService<SwedbankPayTerminal>();
                swedbankPayEETerminal.Settings = settings;
                return swedbankPayEETerminal;
            default:
                throw new CoreException("Not supported device integration");
        }
    }
}
