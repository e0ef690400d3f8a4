' The namespace of DocusOCR's own a3ERP code, imported by FrmMain; what DocusOCR does in a3ERP is in StrA3 (the session
' __NE and its link CnxNax) and DorriTix, so it holds no type of its own.
Namespace A3Erp
End Namespace
