/*
 * Turns a deserialized person-search body into a list of PSPerson. It reads the "results" array
 * when there is one and otherwise treats the whole body as one person.
 */
using Newtonsoft.Json.Linq;
using System.Collections.Generic;
using RestSharp;

namespace Rallavik.PersonService.Commands
{
    public class Person
    {
        public List<PSPerson> GetPersonsFromJson(dynamic jsonContent, ApiAccessType apiAccessType)
        {
            return JsonToPSPersonV3(jsonContent, apiAccessType);
        }

        private List<PSPerson> JsonToPSPersonV3(dynamic jsonContent, ApiAccessType apiAccessType)
        {
            List<PSPerson> persons = new List<PSPerson>();

            // For a JSON object without a "results" key this lookup yields null, which selects the
            // single-person branch.
            var personsFromJson = jsonContent["results"];
            if (personsFromJson == null)
            {
                persons.Add(PSPersonV3.JsonToPSPerson(jsonContent, apiAccessType));
            }
            else
            {
                // {"results":[a,b]} gives two entries and an empty "results" array gives an empty
                // list, while a body without "results" always gives exactly one entry.
                foreach (var cpr in personsFromJson)
                {
                    var person = PSPersonV3.JsonToPSPerson(cpr, apiAccessType);
                    persons.Add(person);
                }
            }

            return persons;
        }
    }
}
