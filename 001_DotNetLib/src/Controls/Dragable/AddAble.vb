' Self-typed base classes for fluent list membership: each method acts on Me and returns it as the
' derived type T, so calls can chain, and CreateAble adds a shared factory.
Namespace Controls.Dragable
	Public MustInherit Class AddAble(Of T As AddAble(Of T))
		Function Instance() As T
			Return Me
		End Function
		Overridable Function AddTo(List As IList) As T
			List.Add(Me)
			Return Me
		End Function
		Overridable Function InsertTo(Index As Integer, List As IList) As T
			List.Insert(Index, Me)
			Return Me
		End Function
		Overridable Function RemoveFrom(List As IList) As T
			List.Remove(Me)
			Return Me
		End Function
		Function CastAs(Of T2 As AddAble(Of T))() As T2
			Return Me
		End Function
	End Class

	Public MustInherit Class CreateAble(Of T As {CreateAble(Of T), New})
		Inherits AddAble(Of T)

		Public Shared Function Create() As T
			' The New constraint guarantees that T has a public parameterless constructor, which
			' this call needs.
			Return Activator.CreateInstance(Of T)()
		End Function
	End Class
End Namespace
