/*
 * Declares the signature for messenger event handlers, which take a sender and MessageArgs.
 */
using OPUS;

namespace OPUS.Main
{
	public delegate void MessengerEventHandler(object sender, MessageArgs e);
	
}
