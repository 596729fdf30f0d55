Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' One report stack of one company in a report stack set (a row of aStackSetItem in the common
''' database). A new item is marked IsUpdated so the set lists and saves it; Remove marks it
''' IsDeleted and the set's Save deletes its row.
''' </summary>
Public Class clsRpStackSetItem
	Implements IComparable

	Private mi_Id As Integer
	Private mi_IdCo As Integer
	Private mi_IdCoStack As Integer
	Private ms_CoStackName As String = ""
	Private mi_Index As Integer
	Private me_Status As cEnum.Status = cEnum.Status.IsUpdated

	Public Sub New()
	End Sub

	Friend Sub New(ByVal ai_Id As Integer, ByVal ai_IdCo As Integer, ByVal ai_IdCoStack As Integer, ByVal as_CoStackName As String)
		mi_Id = ai_Id
		mi_IdCo = ai_IdCo
		mi_IdCoStack = ai_IdCoStack
		ms_CoStackName = as_CoStackName
	End Sub

	''' <summary>
	''' Sorting a set alphabetically orders its items by title.
	''' </summary>
	Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
		Return String.Compare(Me.Title, CType(obj, clsRpStackSetItem).Title, True)
	End Function

	Public Property Id() As Integer
		Get
			Return mi_Id
		End Get
		Set(ByVal Value As Integer)
			mi_Id = Value
		End Set
	End Property
	Public Property IdCo() As Integer
		Get
			Return mi_IdCo
		End Get
		Set(ByVal Value As Integer)
			mi_IdCo = Value
		End Set
	End Property
	Public Property IdCoStack() As Integer
		Get
			Return mi_IdCoStack
		End Get
		Set(ByVal Value As Integer)
			mi_IdCoStack = Value
		End Set
	End Property
	Public Property CoStackName() As String
		Get
			Return ms_CoStackName
		End Get
		Set(ByVal Value As String)
			ms_CoStackName = Value
		End Set
	End Property
	''' <summary>
	''' What the stack set form lists: the stack's name.
	''' </summary>
	Public ReadOnly Property Title() As String
		Get
			Return ms_CoStackName
		End Get
	End Property
	Public Property Index() As Integer
		Get
			Return mi_Index
		End Get
		Set(ByVal Value As Integer)
			mi_Index = Value
		End Set
	End Property
	Friend Property Status() As cEnum.Status
		Get
			Return me_Status
		End Get
		Set(ByVal Value As cEnum.Status)
			me_Status = Value
		End Set
	End Property
End Class
End Namespace
