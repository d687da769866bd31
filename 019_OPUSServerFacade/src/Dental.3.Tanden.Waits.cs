// Members of Dental moved unchanged out of Dental.3.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Collections.Generic;
using System.Data;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
    }
}
