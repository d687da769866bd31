/*
 * Carries a list of actor IDs for a lookup by ID.
 */
using System.Collections.Generic;
namespace OPUS.BusinessLogic.Entities {
		public class MainActorByIdsRequest {
        public List<int> ActorIds { get; set; }
    }
}
