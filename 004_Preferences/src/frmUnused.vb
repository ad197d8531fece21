Partial Class frmUnused
End Class
