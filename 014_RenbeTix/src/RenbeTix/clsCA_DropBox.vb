' Keeps a list of DropBox controls tied to one host form. Each box is added to both the list and
' the host's Controls, and removal takes it out of both. The constructor creates the first box at
' once.
Namespace RenbeTix
Public Class clsCA_DropBox
  Inherits CollectionBase

  Private ReadOnly mfHost As Form
  Public Sub New(ByVal Host As Form)
    mfHost = Host
    AddNew()
  End Sub
  Public Function AddNew() As Controls.DropBox

    Dim db As New Controls.DropBox

    List.Add(db)
    mfHost.Controls.Add(db)
    ' Count is read after List.Add, so the Tag is the 1-based position at creation: the first box
    ' gets 1. Tags are not renumbered by Remove.
    db.Tag = Count
    db.Text = ""

    Return db

  End Function
  Public Sub Remove(ByVal Index As Integer)
    If Index < Count Then
      mfHost.Controls.Remove(Me(Index))
      List.RemoveAt(Index)
    End If
  End Sub
  Public Sub RemoveAll()
    If Count > 0 Then
      For n As Integer = 0 To Count - 1
        mfHost.Controls.Remove(Me(n))
      Next n
      List.Clear()
    End If
  End Sub
  Default Public ReadOnly Property Item(ByVal Index As Integer) As Controls.DropBox
    Get
      Item = CType(List(Index), Controls.DropBox)
    End Get
  End Property
End Class
End Namespace
