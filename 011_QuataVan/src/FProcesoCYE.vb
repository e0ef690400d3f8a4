''' <summary>The cut and pack process ("Proceso CYE"): the window FormProduccion opens inside itself at the start.</summary>
Public Class FProcesoCYE
    Inherits DevExpress.XtraEditors.XtraForm

    Private ReadOnly _strProd As __QuataVan

    Public Sub New(strProd_ As __QuataVan)
        _strProd = strProd_
        Name = "FProcesoCYE"
        Text = "Proceso CYE"
    End Sub

End Class
