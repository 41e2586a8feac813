using System.Collections.Generic;

namespace DetectionEngine.Core.Providers.Wmi
{
    /// <summary>
    /// The rows of one WMI query, in the order WMI gave them.
    /// </summary>
    public class WmiQueryResultList : List<WmiQueryResult>
    {
    }
}
