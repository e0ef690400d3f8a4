' The database object of the UI library. It stands in a module so that "__DB" alone still names SL's where both SL and SW are imported.
Public Module BaseDatos

    ''' <summary>The database object of the UI library: SL's (SQL gives SL.__DB.__SQL).</summary>
    Public Class __DB
        Inherits SL.__DB

        Public Sub New(Db As VALRITO.Data.IDb, Optional Tipo As TiposConexion = TiposConexion.SqlServer)
            MyBase.New(Db, Tipo)
        End Sub

    End Class

End Module
