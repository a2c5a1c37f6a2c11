' Picks one of six mask sources by L, takes entry i from it as a string, and returns it after
' UnscrambleMask.
Partial Public Class frmSuDoku
	Inherits System.Windows.Forms.Form

	Private Function GetMaskSuDoku(ByVal i As Integer, ByVal L As Integer) As String
		Select Case L
			Case 0
				Return UnscrambleMask(CStr(GetMask0(i)))
			Case 1
				Return UnscrambleMask(CStr(GetMask1(i)))
			Case 2
				Return UnscrambleMask(CStr(GetMask2(i)))
			Case 3
				Return UnscrambleMask(CStr(GetMask3(i)))
			Case 4
				Return UnscrambleMask(CStr(GetMask4(i)))
			Case 5
				Return UnscrambleMask(CStr(GetMask5(i)))
		End Select
		' An L outside 0 to 5 matches no case, so callers receive Nothing.
		Return Nothing
	End Function

End Class
