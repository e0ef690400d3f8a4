Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading
Imports DevExpress.XtraEditors

''' <summary>
''' A packing line for the tests of its windows, on the devices' stand-ins (Dispositivos): the S7 PLC stand-in (the robot
''' palletiser's block DB101, the towers' reader's DB102, the wrapping line's DB103, the decision points' DB104, named in
''' the program's setup file) and the label printer of line 21; its labeller's Bizerba folder (P_Maquinas) is a folder of
''' the test's. Helpers to write the PLC's block as the PLC does, to answer the windows that show one after another, and to
''' close what a test opened.
''' </summary>
Public Class LineaEncajado
    Implements IDisposable

    Public Const DB_ROBOT = 101, DB_CAJAS = 102, DB_ENFARDADO = 103, DB_PUNTOS = 104
    Public ReadOnly Bizerba As String = Path.Combine(Path.GetTempPath(), "qv-bizerba-" & Guid.NewGuid().ToString("N"))
    Private Shared ReadOnly _lanzados As New List(Of IAsyncResult)
    Private Shared _abiertas As Form()
    Private ReadOnly _fds As libnodave.daveOSserialType
    Private ReadOnly _dc As libnodave.daveConnection

    Public Sub New()
        Assert.NotNull(Principal)
        QV.Core.Db.ExecuteWithParameters("UPDATE P_Maquinas SET ArchivoDatos=@p0 WHERE Maquina='ET21'", Bizerba)
        _fds.rfd = libnodave.openSocket(PuertoPlc, "127.0.0.1")
        _fds.wfd = _fds.rfd
        _dc = New libnodave.daveConnection(New libnodave.daveInterface(_fds, "test", 0, libnodave.daveProtoISOTCP, libnodave.daveSpeed187k), 0, 0, 2)
        Assert.Equal(0, _dc.connectPLC())
    End Sub

    ' The PLC's block as the PLC sees it: INT high byte first, CHAR[n] padded with NUL.
    Public Sub EscribirInt(DB As Integer, Desde As Integer, Valor As Integer)
        Assert.Equal(0, _dc.writeBytes(libnodave.daveDB, DB, Desde, 2, {CByte((Valor >> 8) And 255), CByte(Valor And 255)}))
    End Sub

    Public Sub EscribirTexto(DB As Integer, Desde As Integer, Largo As Integer, Texto As String)
        Dim b(Largo - 1) As Byte
        Text.Encoding.ASCII.GetBytes(Texto).CopyTo(b, 0)
        Assert.Equal(0, _dc.writeManyBytes(libnodave.daveDB, DB, Desde, Largo, b))
    End Sub

    Public Function LeerInt(DB As Integer, Desde As Integer) As Integer
        Dim b(1) As Byte
        Assert.Equal(0, _dc.readBytes(libnodave.daveDB, DB, Desde, 2, b))
        Return b(0) * 256 + b(1)
    End Function

    Public Function LeerReal(DB As Integer, Desde As Integer) As Single
        Dim b(3) As Byte
        Assert.Equal(0, _dc.readBytes(libnodave.daveDB, DB, Desde, 4, b))
        Array.Reverse(b)
        Return BitConverter.ToSingle(b, 0)
    End Function

    Public Function LeerTexto(DB As Integer, Desde As Integer, Largo As Integer) As String
        Dim b(Largo - 1) As Byte
        Assert.Equal(0, _dc.readManyBytes(libnodave.daveDB, DB, Desde, Largo, b))
        Return Text.Encoding.ASCII.GetString(b).TrimEnd(ChrW(0))
    End Function

    ''' <summary>The labels printed (files of the printer stand-in), oldest first.</summary>
    Public Function EtiquetasImpresas() As String()
        Return Impresas().Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _dc.disconnectPLC()
        libnodave.closeSocket(_fds.rfd)
    End Sub

    ''' <summary>Runs a on the UI thread without waiting (it may open a modal window); Terminar waits for it.</summary>
    Public Shared Sub Lanzar(a As Action)
        _lanzados.Add(Principal.BeginInvoke(a))
    End Sub

    ''' <summary>Notes the windows open before a test, which Terminar leaves.</summary>
    Public Shared Sub Empezar()
        _abiertas = Run(Function() Application.OpenForms.Cast(Of Form)().ToArray())
    End Sub

    ''' <summary>
    ''' Closes the windows the test left open (the last opened first) and waits until what it launched has ended, so that
    ''' nothing of it runs on into the next test.
    ''' </summary>
    Public Shared Sub Terminar()
        Run(Sub() Application.OpenForms.Cast(Of Form)().Except(_abiertas).Reverse().ToList().ForEach(Sub(f) f.Close()))
        For Each a In _lanzados
            If Not a.AsyncWaitHandle.WaitOne(15000) Then Throw New TimeoutException("una acción lanzada no terminó")
        Next
        _lanzados.Clear()
    End Sub

    ''' <summary>Waits from the test's thread until cond (run on the UI thread) holds.</summary>
    Public Shared Sub Esperar(cond As Func(Of Boolean), Optional ms As Integer = 15000)
        Dim fin = Date.Now.AddMilliseconds(ms)
        While Not Run(cond)
            If Date.Now > fin Then Throw New TimeoutException("la condición no se cumplió; ventanas: " &
                Run(Function() String.Join(" | ", Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).Select(Function(f) f.Text & ": " & Texto(f)))))
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>The open window of type T (the last one).</summary>
    Public Shared Function Ventana(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' Answers the modal windows that show from now on, each with the next of the actions, in order (call it on the UI thread,
    ''' before what opens them). A window not ready for the action (a modal one whose Load shows a message box not listed
    ''' yet) is left, and the action waits for a window that is.
    ''' </summary>
    Public Shared Sub Contestar(ParamArray acciones As Action(Of Form)())
        Dim conocidas = Application.OpenForms.Cast(Of Form)().ToList()
        Dim cola As New List(Of Action(Of Form))(acciones)
        Dim reloj As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   If cola.Count = 0 Then reloj.Stop() : Return
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal AndAlso Not conocidas.Contains(x)).Reverse().ToList()
                                       Dim accion = cola(0)
                                       conocidas.Add(f)
                                       cola.RemoveAt(0)
                                       Try
                                           accion(f)
                                           Return
                                       Catch ex As NoLista
                                           conocidas.Remove(f)
                                           cola.Insert(0, accion)
                                       End Try
                                   Next
                               End Sub
        reloj.Start()
    End Sub

    ''' <summary>Thrown by an action, before it does anything, on a window that lacks what it needs.</summary>
    Private Class NoLista
        Inherits Exception
    End Class

    Private Shared Function Lista(Of T As Class)(control As T) As T
        If control Is Nothing Then Throw New NoLista()
        Return control
    End Function

    ''' <summary>The text of a message box, or the question of an input box.</summary>
    Public Shared Function Texto(f As Form) As String
        If f.GetType().Name = "MessageBoxForm" Then Return Obtener(Of String)(f, "msgbox_text")
        Return String.Join(" ", f.Controls.OfType(Of Label)().Select(Function(l) l.Text))
    End Function

    ''' <summary>The button of result r of a message box (Visto gets its text).</summary>
    Public Shared Function Boton(r As DialogResult, Optional visto As List(Of String) = Nothing) As Action(Of Form)
        Return Sub(f)
                   Dim cual = Lista(f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = r OrElse b.Text.Replace("&", "") = r.ToString()))
                   visto?.Add(Texto(f))
                   cual.PerformClick()
               End Sub
    End Function

    ''' <summary>Types the answer into an input box (SW.Util.StrInputBox) and accepts it; "{n}" is the number its question asks for.</summary>
    Public Shared Function Escribir(valor As String) As Action(Of Form)
        Return Sub(f)
                   Dim caja = Lista(f.Controls.Find("TValor", True).OfType(Of TextBox)().FirstOrDefault())
                   Dim aceptar = Lista(f.Controls.Find("BAceptar", True).OfType(Of Control)().OfType(Of IButtonControl)().FirstOrDefault())
                   caja.Text = valor.Replace("{n}", Regex.Match(Texto(f), "nº (\d+)").Groups(1).Value)
                   aceptar.PerformClick()
               End Sub
    End Function

    ''' <summary>Chooses the row whose column holds valor in the list of a selection window and accepts it.</summary>
    Public Shared Function Elegir(columna As String, valor As String) As Action(Of Form)
        Return Sub(f)
                   Dim g = Lista(f.Controls.Find("GridSeleccion", True).Concat(f.Controls.Find("GridLista", True)).FirstOrDefault())
                   If TypeOf g Is DataGridView Then
                       Dim d = CType(g, DataGridView)
                       d.CurrentCell = d.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(columna).Value.ToString() = valor).Cells(0)
                       GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                           Invoke(d, {New DataGridViewCellEventArgs(0, d.CurrentCell.RowIndex)})
                       Return
                   End If
                   Dim v = CType(CType(g, DevExpress.XtraGrid.GridControl).MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                   v.FocusedRowHandle = Enumerable.Range(0, v.RowCount).First(Function(i) v.GetDataRow(i)(columna).ToString() = valor)
                   v.SelectRow(v.FocusedRowHandle)
                   f.Controls.Find("BAceptar", True).OfType(Of SimpleButton)().First().PerformClick()
               End Sub
    End Function

End Class
