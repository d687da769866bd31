// A register reply (PrivilixData, BaseHandler), read into persons or a page of person ids.
using System.Collections.Generic;
using Rallavik.PersonService;

namespace Rallavik.Privilix.Commands
{
    public class Response
    {
        public string ErrorMessage;
        public List<PSPerson> Persons = new List<PSPerson>();
        /// <summary>Empty (no ids) unless the reply was a page of an area search, so paging ends on an error.</summary>
        public PSPersonID PersonIDs = new PSPersonID();

        public Response(string errorMessage)
        {
            ErrorMessage = errorMessage;
        }

        /// <summary>A reply with "results" holds several entries; one without it is a single person.</summary>
        public Response(dynamic json, bool idsReply, ApiAccessType apiAccessType)
        {
            if (idsReply)
            {
                PersonIDs = new PSPersonID().GetPersonIDsFromJson(json);
                return;
            }
            if (json["results"] == null)
            {
                Persons.Add(PSPersonV3.JsonToPSPerson(json, apiAccessType));
                return;
            }
            foreach (var person in json["results"])
                Persons.Add(PSPersonV3.JsonToPSPerson(person, apiAccessType));
        }
    }
}
