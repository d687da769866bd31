/*
 * Plain holders: Identifier pairs two strings, OrgIdent joins a name with a list of Identifier,
 * and OrgInst joins one OrgIdent with a list of OrgIdent. Constructors keep the given lists
 * themselves, so later changes to a caller's list show here.
 */
using System.Collections.Generic;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces {
    public class Identifier {
        public string Id;
        public string TypeId;

        public Identifier(string id, string typeId) {
            Id = id;
            TypeId = typeId;
        }
    }

    public class OrgIdent {
        public string Name;

        public List<Identifier> Ids;

        public OrgIdent(string name, List<Identifier> ids) {
            Name = name;
            Ids = ids;
        }
    }

    public class OrgInst {
        public OrgIdent Inst;

        public List<OrgIdent> Depts;

        public OrgInst(OrgIdent inst, List<OrgIdent> depts) {
            Inst = inst;
            Depts = depts;
        }
    }
}
