/*
 * One-byte sender and receiver codes; values run from 1 to 4, so 0 matches no name.
 */
namespace QuaroLin
{
	public enum SenderReceiverTypes : byte
	{
        PED = 1,
		ECR = 2,
		Acquirer = 3,
		TMS = 4
	}
}
