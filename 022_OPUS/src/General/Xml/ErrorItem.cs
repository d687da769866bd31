/*
 * Pairs an error code with the customer number it concerns, which is empty unless one is given.
 */
namespace OPUS.General.Xml
{
  public class ErrorItem
  {
    public ErrorCode ErrorCode;
    public string CustomerNo;

    public ErrorItem(ErrorCode errorCode, string customerNo = "") {
      ErrorCode = errorCode;
      CustomerNo = customerNo;
    }
  }
}
