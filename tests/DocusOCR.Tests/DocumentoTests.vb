''' <summary>FrmDoc, the document entry that FrmMain's "Nuevo documento" opens, on the company PRUEBAS of the ERP stand-in.</summary>
Public Class DocumentoTests

    ''' <summary>The document entry opened from FrmMain's ribbon, its FrmMain in f.</summary>
    Private Shared Function Abrir(ByRef f As FrmMain) As FrmDoc
        Configurar(empresa:="PRUEBAS")
        f = Principal()
        Pulsar(f, "BBI_NuevoDoc")
        Return CType(Ventana("PRUEBAS - Nuevo doc."), FrmDoc)
    End Function

    Private Shared Sub Escribir(doc As FrmDoc, caja As String, texto As String)
        Run(Sub() Obtener(Of Control)(doc, caja).Text = texto)
    End Sub

    Private Shared Function Texto(doc As FrmDoc, control As String) As String
        Return Run(Function() Obtener(Of Control)(doc, control).Text)
    End Function

    Private Shared Sub Foto(nombre As String)
        Process.Start("import", "-window root /tmp/w17/" & nombre & ".png").WaitForExit()
    End Sub

    <Fact>
    Public Sub Explorar()
        Dim f As FrmMain = Nothing
        Dim doc = Abrir(f)
        Try
            Escribir(doc, "TProveedor", "1")
            Console.WriteLine("fila: " & Run(Function() String.Join("|", Obtener(Of StrControles.StrGrid)(doc, "StrGrLineas").StrGr.Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
            Dim nom = "", cta = "", tip = "", d1, d2, d3, d4, pr As Double
            Console.WriteLine("datos: " & Run(Function() doc.NXE.StrNax.DB_ArticuloProDimeDatosCompra(doc.NXE.DbEmpresa, "1", "CHA001", nom, cta, tip, d1, d2, d3, d4, pr)) & nom & cta & tip & pr)
            Escribir(doc, "TFecha", New Date(2023, 5, 10).ToShortDateString())
            Escribir(doc, "TReferencia", "MO-200")
            Escribir(doc, "TTotal", "121")
            Threading.Thread.Sleep(1000)
            Foto("doc1")
            Console.WriteLine(String.Join("|", {"LProveedorNombre", "LTipIva", "LPorcIva", "CoFormaPago", "CoDocPago", "CoBanco", "LEnviar", "LTotal", "LBase", "LIva", "LFecha"}.Select(Function(c) c & "=" & Texto(doc, c))))
            Console.WriteLine("Procesar: " & Run(Function() Obtener(Of Button)(doc, "BProcesar").Enabled))
            Run(Sub() Obtener(Of Button)(doc, "BProcesar").PerformClick())
            Threading.Thread.Sleep(500)
            Foto("doc2")
            Console.WriteLine(String.Join("|", {"TProveedor", "LIdNexus", "LNumInterno", "LSerie", "LNumero", "LTotalDoc", "LTipoDoc"}.Select(Function(c) c & "=" & Run(Function() If(TypeOf Obtener(Of Object)(doc, c) Is ToolStripItem, Obtener(Of ToolStripItem)(doc, c).Text, Obtener(Of Control)(doc, c).Text)))))
            Dim t = Run(Function() doc.NXE.DbEmpresa.GetDataTable("SELECT H.IDFACC, H.REFERENCIA, H.TOTDOC, H.NUMAPUNTE, L.CODART, L.UNIDADES, L.PRECIO, L.CUENTA FROM CABEFACC H JOIN LINEFACT L ON L.IDFACC = H.IDFACC WHERE H.REFERENCIA = 'MO-200'"))
            For Each r As DataRow In t.Rows : Console.WriteLine(String.Join(" ", r.ItemArray)) : Next
            Console.WriteLine(String.Join(vbLf, Run(Function() doc.NXE.DbEmpresa.GetDataTable("SELECT * FROM APUNTES").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray)))))
        Finally
            Cerrar(f)
        End Try
    End Sub

End Class
