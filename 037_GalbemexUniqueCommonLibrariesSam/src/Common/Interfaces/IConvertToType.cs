/*
 * Converts the implementing object to the type the caller gives as the generic argument.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces
{
	public interface IConvertToType
	{
		T ConvertToType<T>();
	}
}
