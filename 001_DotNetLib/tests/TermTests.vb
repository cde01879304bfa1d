Imports DotNetLib.Math

Public Class TermTests
    <Fact> Sub EvaluatesAndShowsATerm()
        ' ToString brackets every number and every operation, which shows that * is grouped before
        ' +.
        Dim t = Term.Split("2*3 + 4")
        Assert.Equal(10, t.Value)
        Assert.Equal("[[[2]*[3]]+[4]]", t.ToString)
    End Sub

    <Fact> Sub ChainsGroupFromTheLeftAndALeadingMinusIsASign()
        ' Equal-rank operators group from the left: 9-4-2 is (9-4)-2 = 3 and 20/4/5 is 1. 7/2
        ' gives 4, not 3.5 or 3, and 2*-3 reads the minus as a sign.
        Assert.Equal(3, Term.Split("9-4-2").Value)
        Assert.Equal(1, Term.Split("20/4/5").Value)
        Assert.Equal(2, Term.Split("-3+5").Value)
        Assert.Equal(4, Term.Split("7/2").Value)
        Assert.Equal(6, Term.Split("8*3/4").Value)
        Assert.Equal(-6, Term.Split("2*-3").Value)
    End Sub

    <Fact> Sub ANonNumberThrows()
        ' An operand that is not a number throws ApplicationException quoting it, and so does a
        ' missing operand.
        Dim ex = Assert.Throws(Of ApplicationException)(Function() Term.Split("3+x"))
        Assert.Contains("'x'", ex.Message)
        Assert.Throws(Of ApplicationException)(Function() Term.Split("3+"))
    End Sub
End Class
