//+CodeGen.NET.BeginRegion File: __ControlsTypes

using System.Collections.Generic;

namespace FenraNex
{
    /// <summary>
    /// Member names are written as text into the ControlType column and parsed back by name, so
    /// renaming a member leaves stored rows unreadable.
    /// </summary>
    public enum ControlsTypes
    {
        Panel,
        Group,
        Label,
        Text,
        Combo,
        Radio,
        Option,
        Check,
        Image,
        List,
        Grid
    }

}
//-CodeGen.NET.EndRegion
