Imports VALRITO.Data

''' <summary>
''' The VAT liquidation entry of a period: the VAT of the company's purchase invoices (supported, account 472) and of its
''' sales invoices (charged, 477), and the entry that settles them: 477 to the debit, 472 to the credit and the
''' difference to Hacienda (4750 when there is VAT to pay, 4700 when there is some to get back).
''' </summary>
Friend Class FormAsientoLiquidacion
    Inherits DevExpress.XtraEditors.XtraForm

    Private ReadOnly _db As IDb
    ''' <summary>
    ''' These are the totals last shown by Calcular, and BGenerar_Click books these same figures
    ''' without querying again, so the entry matches the label.
    ''' </summary>
    Private _soportado, _repercutido As Decimal
    Friend ReadOnly FDesde As New DateTimePicker With {.Name = "FDesde", .Format = DateTimePickerFormat.Short, .Location = New Point(80, 12), .Width = 110}
    Friend ReadOnly FHasta As New DateTimePicker With {.Name = "FHasta", .Format = DateTimePickerFormat.Short, .Location = New Point(260, 12), .Width = 110}
    Friend ReadOnly LResultado As New Label With {.Name = "LResultado", .Location = New Point(12, 50), .Size = New Size(360, 60)}
    Friend WithEvents BGenerar As New Button With {.Name = "BGenerar", .Text = "Generar asiento", .Location = New Point(250, 120), .Width = 120}

    Public Sub New(Db As IDb)
        _db = Db
        Text = "Asiento de liquidación de IVA"
        ClientSize = New Size(390, 160)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ' The quarter of today.
        Dim inicio As New Date(Date.Today.Year, ((Date.Today.Month - 1) \ 3) * 3 + 1, 1)
        FDesde.Value = inicio
        ' The period ends the day before the next quarter starts; for a day in May the start is
        ' ((5-1)\3)*3+1 = month 4, so the period runs from 1 April to 30 June.
        FHasta.Value = inicio.AddMonths(3).AddDays(-1)
        Controls.AddRange({New Label With {.Text = "Desde", .Location = New Point(12, 16), .AutoSize = True}, FDesde,
                           New Label With {.Text = "Hasta", .Location = New Point(205, 16), .AutoSize = True}, FHasta, LResultado, BGenerar})
        ' The handlers are attached only after both dates are set, so setting them does not query
        ' the database, and Calcular then runs once explicitly.
        AddHandler FDesde.ValueChanged, AddressOf Calcular
        AddHandler FHasta.ValueChanged, AddressOf Calcular
        Calcular()
    End Sub

    Private Function IvaFacturas(Tabla As String) As Decimal
        ' The upper bound is the day after FHasta, taken as exclusive, so invoices dated at any
        ' time on the last day still count.
        Return _db.GetValue_decimal(_db.GetQueryValueWithParameters("SELECT SUM(TOTIVA) FROM " & Tabla & " WHERE FECHA >= @p0 AND FECHA < @p1",
                                                                    FDesde.Value.Date, FHasta.Value.Date.AddDays(1)))
    End Function

    Private Sub Calcular()
        _soportado = IvaFacturas("CABEFACC")
        _repercutido = IvaFacturas("CABEFACV")
        ' A positive difference is VAT to pay and a negative one is VAT to offset; for example,
        ' 1,000 charged and 300 supported shows "A ingresar: 700.00".
        Dim diferencia = _repercutido - _soportado
        LResultado.Text = $"IVA repercutido: {_repercutido:N2}{vbCrLf}IVA soportado: {_soportado:N2}{vbCrLf}" &
                          $"{If(diferencia >= 0, "A ingresar", "A compensar")}: {Math.Abs(diferencia):N2}"
        ' With both totals zero there is nothing to book, so the button stays disabled.
        BGenerar.Enabled = _soportado <> 0 OrElse _repercutido <> 0
    End Sub

    ''' <summary>The first account of the chart that starts with Prefijo.</summary>
    Private Function Cuenta(Prefijo As String) As String
        ' The lowest account code matching the prefix is chosen; when none matches, the exception
        ' reaches BGenerar_Click, which rolls back.
        Dim c = _db.GetValue_s(_db.GetQueryValueWithParameters("SELECT MIN(CUENTA) FROM CUENTAS WHERE CUENTA LIKE @p0", Prefijo & "%"))
        If c = "" Then Throw New Exception("No existe ninguna cuenta " & Prefijo)
        Return c
    End Function

    Private Sub BGenerar_Click(sender As Object, e As EventArgs) Handles BGenerar.Click
        Try
            ' The next entry number is MAX+1 over all lines, or 1 when APUNTES is empty, and it is
            ' read before the transaction opens.
            Dim numero = _db.GetValue_int(_db.GetQueryValueWithParameters("SELECT COALESCE(MAX(NUMAPUNTE), 0) + 1 FROM APUNTES"))
            Dim concepto = $"Liquidación IVA {FDesde.Value:d} - {FHasta.Value:d}"
            Dim diferencia = _repercutido - _soportado
            _db.TransactionBegin()
            If _repercutido <> 0 Then Apunte(numero, Cuenta("477"), concepto, _repercutido, 0)
            If _soportado <> 0 Then Apunte(numero, Cuenta("472"), concepto, 0, _soportado)
            ' The difference balances the entry; with 1,000 charged and 300 supported, 477 is
            ' debited 1,000, 472 credited 300 and 4750 credited 700, so debits equal credits.
            If diferencia > 0 Then Apunte(numero, Cuenta("4750"), concepto, 0, diferencia)
            ' With 200 charged and 500 supported, 300 is debited to 4700 to balance the 500
            ' credit.
            If diferencia < 0 Then Apunte(numero, Cuenta("4700"), concepto, -diferencia, 0)
            _db.TransactionCommit()
            MsgBox($"Generado el asiento {numero}", MsgBoxStyle.Information)
            Close()
        Catch ex As Exception
            ' The rollback runs only when a transaction is open, which is not the case when the
            ' failure happened before TransactionBegin.
            If _db.TransactionOpened Then _db.TransactionRollback()
            DxFW.Alerts.Show(ex)
        End Try
    End Sub

    Private Sub Apunte(Numero As Integer, Cuenta As String, Concepto As String, Debe As Decimal, Haber As Decimal)
        ' Every line shares one number and is dated FHasta, the end of the period.
        _db.ExecuteWithParameters("INSERT INTO APUNTES (NUMAPUNTE, FECHA, CUENTA, DESCAPU, DEBE, HABER) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                  Numero, FHasta.Value.Date, Cuenta, Concepto, Debe, Haber)
    End Sub

End Class
