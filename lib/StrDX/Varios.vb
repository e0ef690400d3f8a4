Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

''' <summary>A progress window: a bar from 0 to its maximum and a line of text.</summary>
Public Class XF_BarraProgreso
    Inherits XtraForm

    Private ReadOnly _barra As New ProgressBarControl With {.Name = "Barra", .Dock = DockStyle.Top, .Height = 24}
    Private ReadOnly _texto As New LabelControl With {.Name = "LTexto", .Dock = DockStyle.Top, .AutoSizeMode = LabelAutoSizeMode.None, .Height = 20}

    Public Sub New(Titulo As String, Optional Texto As String = "", Optional Maximo As Integer = 100, Optional Ancho As Integer = 75)
        Text = Titulo
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterScreen
        ' Width is five pixels per unit of Ancho, at least 300: the default 75 gives 375, and 40
        ' gives 200, raised to 300.
        ClientSize = New Drawing.Size(Math.Max(300, Ancho * 5), 60)
        ' A maximum of at least 1 keeps the bar valid when Maximo is 0 or negative.
        _barra.Properties.Maximum = Math.Max(1, Maximo)
        _texto.Text = Texto
        ' Both are docked to the top; the control added last is docked first, so the bar sits
        ' above the line of text.
        Controls.Add(_texto)
        Controls.Add(_barra)
    End Sub

    Public Sub Valor(Posicion As Integer, Optional Texto As String = "")
        ' Positions past the maximum are clamped: with Maximo 100, Posicion 150 shows 100. Texto
        ' defaults to "", so a call without it blanks the line.
        _barra.EditValue = Math.Min(Posicion, _barra.Properties.Maximum)
        _texto.Text = Texto
        ' Refresh repaints now and DoEvents handles pending messages, so the window updates while
        ' a long loop runs on the UI thread; other events can run inside this call.
        Refresh()
        Application.DoEvents()
    End Sub

End Class

''' <summary>The items of the bars.</summary>
Public NotInheritable Class __XtraBar

    ''' <summary>The button of the bar with this name (or caption); Nothing when there is none.</summary>
    Public Shared Function __BarButtonItem(Barra As Bar, Nombre As String) As BarButtonItem
        ' Items that are not a BarButtonItem become Nothing and are skipped; the first match in
        ' link order, by Name or Caption, wins.
        Return Barra.ItemLinks.Cast(Of BarItemLink)().Select(Function(l) TryCast(l.Item, BarButtonItem)).
            FirstOrDefault(Function(b) b IsNot Nothing AndAlso (b.Name = Nombre OrElse b.Caption = Nombre))
    End Function

End Class

''' <summary>Two dates that bound a date column of a list (empty: no bound).</summary>
Public Class GroupControlFechas
    Inherits GroupControl

    Private ReadOnly _desde As New ButtonEdit With {.Name = "TFechaDesde", .Location = New Drawing.Point(60, 24), .Width = 100}
    Private ReadOnly _hasta As New ButtonEdit With {.Name = "TFechaHasta", .Location = New Drawing.Point(60, 50), .Width = 100}
    ''' <summary>
    ''' Empty until MostrarCampoFecha names the column that CondicionSqlFechas filters.
    ''' </summary>
    Private _campo As String = ""

    Public Sub New()
        Text = "Fechas"
        Controls.Add(New LabelControl With {.Text = "Desde", .Location = New Drawing.Point(8, 27)})
        Controls.Add(New LabelControl With {.Text = "Hasta", .Location = New Drawing.Point(8, 53)})
        Controls.Add(_desde)
        Controls.Add(_hasta)
        ClXtraEditors.ButtonEdit.CargarFuncionesFecha(_desde)
        ClXtraEditors.ButtonEdit.CargarFuncionesFecha(_hasta)
    End Sub

    ''' <summary>
    ''' The text as typed; it is not checked here, and CondicionSqlFechas skips a bound whose text
    ''' is not a date.
    ''' </summary>
    Public Property FechaDesde As String
        Get
            Return _desde.Text
        End Get
        Set(value As String)
            _desde.Text = value
        End Set
    End Property

    Public Property FechaHasta As String
        Get
            Return _hasta.Text
        End Get
        Set(value As String)
            _hasta.Text = value
        End Set
    End Property

    ''' <summary>The column the dates bound.</summary>
    Public Sub MostrarCampoFecha(Campo As String)
        _campo = Campo
        Text = "Fechas (" & Campo & ")"
    End Sub

    ''' <summary>" AND Alias.Campo>=desde AND Alias.Campo&lt;hasta+1" for the dates given ("" for none); Oracle takes TO_DATE literals.</summary>
    Public Function CondicionSqlFechas(TipoConexion As SL.__DB.TiposConexion, Alias_ As String, Optional DiasCompletos As Boolean = True) As String
        ' With Alias_ "F" and the column "Fecha" the column reads F.Fecha; an empty alias leaves
        ' it bare.
        Dim col = If(Alias_ = "", _campo, Alias_ & "." & _campo)
        Dim lit = Function(d As Date) If(TipoConexion = SL.__DB.TiposConexion.Oracle, "TO_DATE('" & d.ToString("yyyy-MM-dd") & "','YYYY-MM-DD')", "'" & d.ToString("yyyy-MM-dd") & "'")
        Dim r = ""
        If IsDate(FechaDesde) Then r &= " AND " & col & ">=" & lit(CDate(FechaDesde).Date)
        ' The upper bound is exclusive: with DiasCompletos it is midnight after the Hasta day, so
        ' rows with a time on that day count; without it, that day's rows are left out.
        If IsDate(FechaHasta) Then r &= " AND " & col & "<" & lit(CDate(FechaHasta).Date.AddDays(If(DiasCompletos, 1, 0)))
        Return r
    End Function

End Class

Public NotInheritable Class __Log

    ''' <summary>The application's log (the AuditLog table of its database), newest first.</summary>
    Public Shared Sub __PantallaLogs(Db As VALRITO.Data.IDb, Filtro As String)
        ' Filtro follows WHERE and rows come newest first; the window opens as a dialog with no
        ' parent.
        XtraGridManager.MostrarGrid_Listado("Log", "SELECT * FROM AuditLog", Filtro, Db, "Fecha DESC", "Logs", "Defecto", True, Nothing)
    End Sub

End Class
