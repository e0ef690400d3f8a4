using System;

namespace VALRITO.Sys
{
    /// <summary>Facts about the machine and the running application.</summary>
    public static class Info
    {
        public static string MachineName => Environment.MachineName;
    }
}
