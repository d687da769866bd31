/*
 * Holds one public static list of seven integer codes, which any caller can read or change.
 */
namespace OPUS.UI.Components
{
    using System.Collections.Generic;

    public static class CodeHelper
    { 
        public static List<int> CodesNotIncludedInCrownRootSurfaceCheckFinland = new List<int> { 25100,26000,26100,29600,29700,29800,29850};

    }
}
