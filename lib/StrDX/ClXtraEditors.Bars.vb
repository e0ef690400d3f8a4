Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Repository

Namespace ClXtraEditors

    Partial Public Module ComboBoxEdit

        ''' <summary>
        ''' Fills the list of a combo in a bar (its RepositoryItemComboBox) with Valores: after the items it holds when
        ''' Anadir, sorted when Ordenar, each once when SinDuplicados, an empty item first when ConVacio. The value it
        ''' shows changes only to Defecto, when one is given.
        ''' </summary>
        Public Function ComboRellenar(Item As BarEditItem, Valores As String(), Optional ConVacio As Boolean = False, Optional Defecto As String = "",
                                      Optional Anadir As Boolean = False, Optional Ordenar As Boolean = False, Optional SinDuplicados As Boolean = False) As Boolean
            DxFW.Editors.ComboBox.Fill(CType(Item.Edit, RepositoryItemComboBox), Valores, Anadir, SinDuplicados, ConVacio, Ordenar)
            If Defecto <> "" Then Item.EditValue = Defecto
            Return True
        End Function

    End Module

End Namespace
