' Orders ListViewItem objects by the text of one column, ascending or reversed; the constructor
' fixes the column and direction, and Compare uses them on every call.
#Region " Imports "

Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms

#End Region

Friend Class ListViewComparer
	Inherits System.Object
	Implements IComparer
	

#Region " Data Members "
	
	Private m_ColumnNumber As Integer
	
	Private m_SortOrder As SortOrder
	
#End Region 'Data Members
	
	Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
		m_ColumnNumber = column_number
		m_SortOrder = sort_order
	End Sub 'New
	
	Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
		Dim itemx As ListViewItem = CType(x, ListViewItem)
		Dim itemy As ListViewItem = CType(y, ListViewItem)
		Dim stringx As String
		' Items lacking that column compare as empty text, so they sort before non-empty ones when
		' ascending.
		If itemx.SubItems.Count <= m_ColumnNumber Then
			stringx = ""
		Else
			stringx = itemx.SubItems(m_ColumnNumber).Text
		End If
		Dim stringy As String
		If itemy.SubItems.Count <= m_ColumnNumber Then
			stringy = ""
		Else
			stringy = itemy.SubItems(m_ColumnNumber).Text
		End If
		' Any other order, even None, reverses the result by swapping the arguments.
		If m_SortOrder = SortOrder.Ascending Then
			Return [String].Compare(stringx, stringy)
		Else
			Return [String].Compare(stringy, stringx)
		End If
	End Function 'Compare
	
End Class 'ListViewComparer
