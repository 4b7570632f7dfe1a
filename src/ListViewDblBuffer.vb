''' <summary>
''' A list view class that turns on double buffering, and a comparer that orders list items by one
''' column. The comparer treats some columns as text and the rest as numbers, falls back to text
''' when a value does not parse, and negates the result for descending order.
''' </summary>
Public Class ListViewDblBuffer

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        'Enable double buffering to avoid problem with refreshing list
        SetStyle(ControlStyles.Opaque, True)
        ' Opaque skips background painting and OptimizedDoubleBuffer draws off-screen; together
        ' they reduce flicker when the list refreshes.
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

    End Sub

End Class

Friend Class ListViewItemComparer
    Implements IComparer

    Private col As Integer
    Private order As System.Windows.Forms.SortOrder

    Public Sub New()
        col = 0
        order = System.Windows.Forms.SortOrder.Ascending
    End Sub

    Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
        col = column
        Me.order = order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim returnVal As Integer = -1
        ' Both items need a subitem at index col, or this throws before the Try is reached.
        Dim text1 As String = CType(x, ListViewItem).SubItems(col).Text
        Dim text2 As String = CType(y, ListViewItem).SubItems(col).Text
        Select Case col
            Case 1 To 2, 5 To 6, 9 To 10
                returnVal = [String].Compare(text1, text2)
            Case Else

                Try
                    ' If either text is not numeric, the texts are compared as text instead.
                    If CDbl(text1) > CDbl(text2) Then
                        returnVal = 1
                    ElseIf CDbl(text1) < CDbl(text2) Then
                        returnVal = -1
                    Else
                        returnVal = 0
                    End If
                Catch e As Exception
                    returnVal = [String].Compare(text1, text2)
                End Try
        End Select
        If order = SortOrder.Descending Then
            returnVal = returnVal * -1
        End If
        Return returnVal
    End Function
End Class
