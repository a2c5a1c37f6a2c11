Option Strict On
Option Explicit On 

Imports System
Imports System.IO                       ' for File handling
Imports System.Text                     ' for StringBuilder
Imports System.Xml                      ' for file IO
Imports System.Windows.Forms
Imports System.Drawing

Imports SuDoku.Constants
Imports SuDoku.Constants.Errors
Imports SuDoku.SharedSubs

Partial Public Class frmSuDoku

    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

End Class
