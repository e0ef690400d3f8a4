' The document entry (FrmDoc, whose files are left out of the build for now) and the import of documents from Excel
' are opened from FrmMain's ribbon; until they are brought in they say so. Deleted when their real code comes in.
Public Class FrmDoc
    Inherits Form

    Public Sub New(d As __StrDocus, nxe As StrA3.__NE)
        Throw New NotSupportedException("La entrada de documentos de DocusOCR aún no está disponible")
    End Sub

End Class

Public Class FImportarDocsExcel
    Inherits Form

    Public Sub New(nxe As StrA3.__NE)
        Throw New NotSupportedException("La importación de documentos de Excel aún no está disponible")
    End Sub

End Class
