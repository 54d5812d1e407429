' Orders ListView items by comparing the text of one subitem column as plain strings.
Namespace ListViewSort
Friend Class ListViewColumnComparer
	Implements IComparer
	
	Dim col As Integer
	''' <summary>
	''' ListView排序
	''' </summary>
	Public Function Compare(ByVal c As Object, ByVal e As Object) As Integer Implements IComparer.Compare
	' String.Compare makes the order culture- and case-sensitive; non-ListViewItem arguments make
	' the casts throw.
	Return [String].Compare(DirectCast(DirectCast(c, ListViewItem).SubItems.Item(col).Text, [String]), DirectCast(DirectCast(e, ListViewItem).SubItems.Item(col).Text, [String]))
	End Function

End Class
End Namespace
