Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region "Menu & Statusbar controls"
#End Region  ' Menu & Statusbar controls
End Class
