/*
 * Declares an internal class with only an empty constructor and no members.
 */
namespace OPUS.BusinessLogic.Entities
{
    class Treatment
    {
        public Treatment()
        { 
        }
    }
}
