#region Using directives

using System.IO;

using VALRITO;
using VALRITO.Data;
using VALRITO.Data.Model;

#endregion

//+CodeGen.NET.BeginRegion File: App_Setup
namespace FenraNex
{
//-CodeGen.NET.BeginRegion File: App_Setup

    /**
     * <summary>User application setup</summary>
     * <remarks>
     * Modify this class, e.g. to set the default database, or establish the path to the application setup file
     * </remarks>
     */
//+CodeGen.NET.BeginRegion DesignerGenerated

    class __AppSetup : VALRITO.Tools.__SimpleConnectionAppSetup_EN
//-CodeGen.NET.EndRegion
    {
        /// <summary>
        /// Passes the application code and an optional forced setup file path straight to the base
        /// setup; an empty path leaves the base class to choose the file.
        /// </summary>
        public __AppSetup(string appCode, string forcedAppSetupFile = ""): base(appCode, forcedAppSetupFile)
        {
        }
    }

//+CodeGen.NET.BeginRegion File: App_Setup
}
//-CodeGen.NET.EndRegion
