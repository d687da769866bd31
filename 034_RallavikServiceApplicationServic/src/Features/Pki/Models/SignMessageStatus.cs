/*
 * String constants marking whether signing succeeded or failed in SignMessage results.
 */
namespace Rallavik.Service.ApplicationServices.Features.Pki.Models;

public static class SignMessageStatus
{
    public static string SUCCESS = "SUCCESS";
    public static string FAILURE = "FAILURE";
}
