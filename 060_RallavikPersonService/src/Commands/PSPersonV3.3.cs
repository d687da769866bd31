namespace Rallavik.PersonService.Commands
{
    public static partial class PSPersonV3
    {
    }
}
