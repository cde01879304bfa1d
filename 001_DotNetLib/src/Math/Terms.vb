' Parses an integer arithmetic string into a tree of Term nodes and evaluates it. Term.Split picks
' the operator to split at and builds the matching subclass, whose constructor calls Split on both
' halves, so the whole tree exists once Split returns. Value recomputes recursively on each call,
' and ToString brackets every node, e.g. "9-4-2" prints as "[[[9]-[4]]-[2]]".
Namespace Math


    Public MustInherit Class Term
        Protected left As Term
        Protected right As Term

        ' Abstrakte Methode, die den Wert des Ausdrucks berechnet:
        Public MustOverride Function Value() As Integer

        ' Der Konstruktor teilt mit Hilfe von Split() den linken und rechten 
        ' Ausdruck auf, wird also hier ausnahmsweise schon einmal vorher benötigt:
        Protected Sub New(ByVal left As String, ByVal right As String)
            ' Variable passes Nothing for both sides, so a leaf keeps left and right as Nothing.
            If left Is Nothing Or right Is Nothing Then Return
            Me.left = Term.Split(left)
            Me.right = Term.Split(right)
        End Sub

        ' Der Factory-Method, die entscheidet, welchen Operator es gibt:
        Public Shared Function Split(ByVal t As String) As Term
            ' Spaces go first so the check on the character before a minus sees "2 * -3" as
            ' "2*-3".
            t = t.Replace(" ", "")

            Dim idx As Integer = -1

            idx = t.IndexOf("+")
            ' Plus is split first, at its first occurrence, giving it the lowest precedence. A
            ' plus at index 0 is a sign that Variable accepts, so "+3" gives 3.
            If idx > 0 Then
                Return New Addition(t.Substring(0, idx), t.Substring(idx + 1))
            End If

            ' The last minus is used so chains group from the left: "9-4-2" gives (9-4)-2 = 3. A
            ' minus right after an operator is a sign: "2*-3" gives 2*(-3).
            idx = t.LastIndexOf("-")
            ' In "2--3", the last minus follows a minus, so the search moves to index 1, giving
            ' Subtraction("2","-3") = 5.
            While idx > 0 AndAlso "+-*/".Contains(t(idx - 1))
                idx = t.LastIndexOf("-", idx - 1)
            End While
            ' A lone leading minus leaves idx at 0, so "-3" falls through to Variable as a
            ' negative number.
            If idx > 0 Then
                Return New Subtraction(t.Substring(0, idx), t.Substring(idx + 1))
            End If

            ' The later of the last star and the last slash is split first, so "8*3/4" gives
            ' (8*3)/4 = 6.
            idx = t.LastIndexOf("*")
            If idx > 0 AndAlso idx > t.LastIndexOf("/") Then
                Return New Multiplication(t.Substring(0, idx), t.Substring(idx + 1))
            End If

            idx = t.LastIndexOf("/")
            If idx > 0 Then
                Return New Division(t.Substring(0, idx), t.Substring(idx + 1))
            End If

            ' Whatever has no splittable operator must parse as an Integer, or Variable throws.
            ' The empty right half of "3+" also ends here.
            Return New Variable(t)
        End Function
    End Class


    Public Class Addition
        Inherits Term

        Public Sub New(ByVal left As String, ByVal right As String)
            MyBase.New(left, right)
        End Sub
        Public Overrides Function Value() As Integer
            Return Me.left.Value + Me.right.Value
        End Function
        Public Overrides Function ToString() As String
            Return "[" + Me.left.ToString + "+" + Me.right.ToString + "]"
        End Function
    End Class


    Public Class Subtraction
        Inherits Term

        Public Sub New(ByVal left As String, ByVal right As String)
            MyBase.New(left, right)
        End Sub
        Public Overrides Function Value() As Integer
            Return Me.left.Value - Me.right.Value
        End Function
        Public Overrides Function ToString() As String
            Return "[" + Me.left.ToString + "-" + Me.right.ToString + "]"
        End Function
    End Class


    Public Class Multiplication
        Inherits Term

        Public Sub New(ByVal left As String, ByVal right As String)
            MyBase.New(left, right)
        End Sub
        Public Overrides Function Value() As Integer
            Return Me.left.Value * Me.right.Value
        End Function
        Public Overrides Function ToString() As String
            Return "[" + Me.left.ToString + "*" + Me.right.ToString + "]"
        End Function
    End Class


    Public Class Division
        Inherits Term

        Public Sub New(ByVal left As String, ByVal right As String)
            MyBase.New(left, right)
        End Sub
        Public Overrides Function Value() As Integer
            ' "/" divides as Double, and the result converts back to Integer rounding to nearest,
            ' ties to even: 7/2 gives 4, 5/2 gives 2.
            Return Me.left.Value / Me.right.Value
        End Function
        Public Overrides Function ToString() As String
            Return "[" + Me.left.ToString + "/" + Me.right.ToString + "]"
        End Function
    End Class


    Public Class Variable
        Inherits Term

        Private content As Integer

        Public Sub New(ByVal t As String)
            MyBase.New(Nothing, Nothing)
            ' TryParse also fails on numbers outside the Integer range.
            If Integer.TryParse(t, content) = False Then
                Throw New ApplicationException("Term '" + t + "' ist keine Zahl")
            End If
        End Sub

        Public Overrides Function Value() As Integer
            Return content
        End Function
        Public Overrides Function ToString() As String
            Return "[" + CType(content, String) + "]"
        End Function
    End Class


End Namespace
