#Region " Imports "

Imports System.Windows.Forms
Imports hssNET
Imports Application = System.Windows.Forms.Application

#End Region ' Imports

Partial Public Class frmSuDoku
	Inherits Form

#Region " Fields "

	' A selection of possible candidates

	' A selection of impossible candidates

	' Candidate and Duplicate functions

	' Clear functions

#End Region ' Fields

End Class
