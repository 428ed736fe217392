<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DxTextEdit
    Inherits DevExpress.XtraEditors.TextEdit

End Class
