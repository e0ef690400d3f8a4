Imports DevExpress.XtraGrid
Imports VALRITO.Data

''' <summary>The cartera of the company (what it has to pay and to collect): its due items with the supplier or customer.</summary>
Public Class FormStrCartera
    Inherits DevExpress.XtraEditors.XtraForm

    Private ReadOnly _db As IDb
    Friend ReadOnly GridCartera As New GridControl With {.Name = "GridCartera", .Dock = DockStyle.Fill}

    Public Sub New(Nax As CnxNax, Db As IDb)
        _db = Db
        Text = "Cartera de " & Nax.StrActiveX.EmpresaActiva
        Size = New Size(800, 500)
        GridCartera.MainView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Controls.Add(GridCartera)
    End Sub

    Private Sub FormStrCartera_Load(sender As Object, e As EventArgs) Handles Me.Load
        GridCartera.DataSource = _db.GetDataTable(
            "SELECT C.NUMCARTERA, C.FECHA, C.CODPRO, C.CODCLI, COALESCE(P.NOMPRO, CL.NOMCLI) AS NOMBRE, C.IMPORTE, C.IDFACC, C.IDFACV " &
            "FROM CARTERA C LEFT JOIN PROVEED P ON P.CODPRO = C.CODPRO LEFT JOIN CLIENTES CL ON CL.CODCLI = C.CODCLI ORDER BY C.FECHA, C.NUMCARTERA")
    End Sub

End Class
