' Holds public fields for which of four lists is current, a changed flag, a study list category ID
' and a tree node.
#Region " Imports "

Imports System
Imports System.Windows.Forms
Imports System.Drawing

#End Region

Public Class Status

#Region " Enumerations "
	
	Enum ListStatuses As Integer
		CusList = 0
		StudyList = 1
		AnnoList = 2
		HisList = 3
	End Enum
	
#End Region
	Public ListStatus As ListStatuses
	Public ListChanged As Boolean
	Public CurrentStudyListCatID As Long
	Public OldDropNode As TreeNode
End Class
