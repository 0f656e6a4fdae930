Imports System.Linq.Expressions

''' <summary>
''' Makes the same three calls as the If tests, for the loop's four ids over the single Counter
''' variable.
''' </summary>
Public Class WhileActivityExpressionsTests
    Private Const Line As String = """The counter is now "" + Counter.ToString + ""."""

    Private ReadOnly root As ICompiledExpressionRoot = New WhileActivity_Expressions_WhileActivity.WhileActivity_Expressions(New Statements.Sequence())

    ''' <summary>The variables in scope inside the loop: Counter, declared by the outer Sequence.</summary>
    Private Shared Function Counter() As List(Of LocationReference)
        Return New List(Of LocationReference) From {New Variable(Of Integer) With {.Name = "Counter"}}
    End Function

    <Fact>
    Public Sub CanExecuteExpressionMatchesTextTypeReferenceAndVariables()
        Assert.Equal(0, IdOf(root, GetType(Boolean), "Counter < 100", False, Counter()))
        Assert.Equal(1, IdOf(root, GetType(Integer), "Counter", True, Counter()))
        Assert.Equal(2, IdOf(root, GetType(Integer), "Counter + 1", False, Counter()))
        Assert.Equal(3, IdOf(root, GetType(String), Line, False, Counter()))
        Dim nested As List(Of LocationReference) = Counter()
        nested.Insert(0, New Variable(Of String) With {.Name = "Outer"})
        ' An outer variable in front still matches, because Validate counts from the end.
        Assert.Equal(2, IdOf(root, GetType(Integer), "Counter + 1", False, nested))

        ' Without the spaces the text differs, so it misses.
        Assert.Equal(-1, IdOf(root, GetType(Integer), "Counter+1", False, Counter()))
        Assert.Equal(-1, IdOf(root, GetType(Long), "Counter + 1", False, Counter()))
        ' Counter is matched only as a reference; asked for as a value, it misses.
        Assert.Equal(-1, IdOf(root, GetType(Integer), "Counter", False, Counter()))
        Assert.Equal(-1, IdOf(root, GetType(Integer), "Counter + 1", True, Counter()))
        ' A lower-case name fails validation even when the text is right.
        Assert.Equal(-1, IdOf(root, GetType(Boolean), "Counter < 100", False, New List(Of LocationReference) From {New Variable(Of Integer) With {.Name = "counter"}}))
        Assert.Equal(-1, IdOf(root, GetType(Integer), "Counter", True, New List(Of LocationReference) From {New Variable(Of Long) With {.Name = "Counter"}}))
        ' An empty scope fails before any index is read.
        Assert.Equal(-1, IdOf(root, GetType(String), Line, False, New List(Of LocationReference)))
    End Sub

    <Fact>
    Public Sub InvokeExpressionOverLocationsComputesAndWritesThrough()
        ' As the engine does, each text is matched before it is invoked.
        Assert.Equal(1, IdOf(root, GetType(Integer), "Counter", True, Counter()))
        Assert.Equal(2, IdOf(root, GetType(Integer), "Counter + 1", False, Counter()))
        Dim value As New Location(Of Integer) With {.Value = 99}
        ' 99 is below 100, so id 0 gives True, id 2 gives 100, and id 3 formats 99.
        Dim locations As New List(Of Location) From {value}
        Assert.Equal(Of Object)(True, root.InvokeExpression(0, locations))
        Assert.Equal(Of Object)(100, root.InvokeExpression(2, locations))
        Assert.Equal(Of Object)("The counter is now 99.", root.InvokeExpression(3, locations))

        ' The Location writes through to value; at 100 the loop test turns False.
        CType(root.InvokeExpression(1, locations), Location(Of Integer)).Value = 100
        Assert.Equal(100, value.Value)
        Assert.Equal(Of Object)(False, root.InvokeExpression(0, locations))
        ' Integer.MaxValue plus 1 overflows under checked addition.
        value.Value = Integer.MaxValue
        Assert.Throws(Of OverflowException)(Function() root.InvokeExpression(2, locations))

        Assert.Null(root.InvokeExpression(4, locations))
    End Sub

    <Fact>
    Public Sub GetExpressionTreeForExpressionGivesTheTreeOfEachId()
        Assert.Equal("() => (ctx.Counter < 100)", TreeText(root.GetExpressionTreeForExpression(0, Counter()), GetType(Boolean)))
        Assert.Equal("() => ctx.Counter", TreeText(root.GetExpressionTreeForExpression(1, Counter()), GetType(Integer)))
        Dim increment As Expression = root.GetExpressionTreeForExpression(2, Counter())
        Assert.Equal("() => (ctx.Counter + 1)", TreeText(increment, GetType(Integer)))
        ' The body's node type shows that the tree uses checked addition, which the printed text
        ' alone does not show.
        Assert.Equal(ExpressionType.AddChecked, CType(increment, LambdaExpression).Body.NodeType)
        Assert.Equal("() => Concat(""The counter is now "", ctx.Counter.ToString(), ""."")", TreeText(root.GetExpressionTreeForExpression(3, Counter()), GetType(String)))
        Assert.Null(root.GetExpressionTreeForExpression(4, Counter()))
    End Sub
End Class
