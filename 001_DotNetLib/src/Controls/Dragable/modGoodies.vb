' Inclusive range test: IsBetween(1, 5, 5) is True, since values equal to either bound count as
' inside.
Namespace Controls.Dragable
	Public Module modGoodies
		Function IsBetween(MinInclude As IComparable, ToCompare As IComparable, MaxInclude As IComparable) As Boolean
			Return Not (MinInclude.CompareTo(ToCompare) > 0 OrElse ToCompare.CompareTo(MaxInclude) > 0)
		End Function
	End Module
End Namespace
