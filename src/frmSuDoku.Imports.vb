#Region "Imports"

Imports System
Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

#End Region

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form


End Class
