/*
 * Contract for XML classes that hold one settable Cave.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses
{
	public interface ICaveParent
	{
		Cave Cave { get; set; }
	}
}
