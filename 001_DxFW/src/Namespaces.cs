// Namespaces the callers import: DxFW.Documents (FrmForm's alias) and DxFW.Win / DxFW.Win.Controles.
namespace DxFW
{
    public static class Documents { }
}

namespace DxFW.Win
{
    public static class Controles { }
}
