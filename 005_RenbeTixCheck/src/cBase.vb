''' <summary>
''' Common base of the editor's data items (cGridCell, cTaxElement): an Id and the SQL table, key
''' column and IDF value that locate the item's record.
''' </summary>
Public Class cBase

    Protected mis_SQLTable As String = ""
    Protected mis_SQLKey As String = ""
    Protected mis_SQLIDF As Integer

    Public Sub New()
    End Sub

    Public Property Id() As Integer

End Class
