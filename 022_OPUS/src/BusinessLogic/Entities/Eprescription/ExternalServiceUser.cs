/*
 * Holds a user name and password pair for an external service. The constructor sets both through
 * their properties, and both can still be changed afterwards.
 */
namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public class ExternalServiceUser
    {
        private string _userName;
        private string _password;
        public ExternalServiceUser(string username, string password)
        {
            UserName = username;
            Password = password;
        }

        public string UserName
        {
            get { return _userName; }
            set { _userName = value; }
        }
        public string Password
        {
            get { return _password; }
            set { _password = value; }
        }
    }
}
