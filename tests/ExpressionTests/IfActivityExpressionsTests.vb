''' <summary>
''' Exercises the compiled expression root of the divisibility workflow through the calls the engine
''' makes: CanExecuteExpression to turn text into an id, InvokeExpression over Location lists, and
''' GetExpressionTreeForExpression. Ids 0 and 1 are writable references to FirstNumber and
''' SecondNumber, id 2 is the Boolean Mod test, and ids 3 and 4 are the two messages. The invoke
''' test matches texts before it invokes them, because the root's data contexts take their offsets
''' from counts recorded during matching. IdOf and TreeText check the shape of each answer.
''' </summary>
Public Class IfActivityExpressionsTests
    ''' <summary>
    ''' The exact texts the root matches, including the spacing around each plus; any other spacing
    ''' is a miss.
    ''' </summary>
    Private Const Divisible As String = "FirstNumber.ToString + "" is divisible by ""+ SecondNumber.ToString + ""."""
    Private Const NotDivisible As String = "FirstNumber.ToString + "" is NOT divisible by ""+ SecondNumber.ToString + ""."""

    ''' <summary>
    ''' Each call below passes its own variables, so a bare Sequence serves as the root activity.
    ''' </summary>
    Private ReadOnly root As ICompiledExpressionRoot = New Namespace_e89f.IfActivity_Expressions(New Statements.Sequence())

    ''' <summary>The two variables in scope, as the Sequence of IfActivity declares them.</summary>
    Private Shared Function Numbers() As List(Of LocationReference)
        ' Order matters: the root looks for the variables at the end of the list, with FirstNumber
        ' before SecondNumber.
        Return New List(Of LocationReference) From {New Variable(Of Integer) With {.Name = "FirstNumber"}, New Variable(Of Integer) With {.Name = "SecondNumber"}}
    End Function

    <Fact>
    Public Sub CanExecuteExpressionMatchesTextTypeReferenceAndVariables()
        Assert.Equal(0, IdOf(root, GetType(Integer), "FirstNumber", True, Numbers()))
        Assert.Equal(1, IdOf(root, GetType(Integer), "SecondNumber", True, Numbers()))
        Assert.Equal(2, IdOf(root, GetType(Boolean), "FirstNumber mod SecondNumber = 0", False, Numbers()))
        Assert.Equal(3, IdOf(root, GetType(String), Divisible, False, Numbers()))
        Assert.Equal(4, IdOf(root, GetType(String), NotDivisible, False, Numbers()))
        ' The variables are the last ones in scope, after those of outer scopes.
        Dim nested As List(Of LocationReference) = Numbers()
        ' Moves both variables one place back; the match still holds because positions are counted
        ' from the end.
        nested.Insert(0, New Variable(Of String) With {.Name = "Outer"})
        Assert.Equal(2, IdOf(root, GetType(Boolean), "FirstNumber mod SecondNumber = 0", False, nested))

        ' Text is compared exactly, so a capitalised Mod misses.
        Assert.Equal(-1, IdOf(root, GetType(Boolean), "FirstNumber Mod SecondNumber = 0", False, Numbers()))
        Assert.Equal(-1, IdOf(root, GetType(Long), "FirstNumber", True, Numbers()))
        ' A value request for FirstNumber misses, and so does a reference request for the Mod
        ' test.
        Assert.Equal(-1, IdOf(root, GetType(Integer), "FirstNumber", False, Numbers()))
        Assert.Equal(-1, IdOf(root, GetType(Boolean), "FirstNumber mod SecondNumber = 0", True, Numbers()))
        Dim renamed As List(Of LocationReference) = Numbers()
        renamed(0) = New Variable(Of Integer) With {.Name = "firstNumber"}
        Assert.Equal(-1, IdOf(root, GetType(String), Divisible, False, renamed))
        Dim retyped As List(Of LocationReference) = Numbers()
        retyped(1) = New Variable(Of Long) With {.Name = "SecondNumber"}
        Assert.Equal(-1, IdOf(root, GetType(Integer), "SecondNumber", True, retyped))
        ' With only one variable, the two that the root needs are not there.
        Assert.Equal(-1, IdOf(root, GetType(Integer), "FirstNumber", True, New List(Of LocationReference) From {New Variable(Of Integer) With {.Name = "SecondNumber"}}))
    End Sub

    <Fact>
    Public Sub InvokeExpressionOverLocationsComputesAndWritesThrough()
        ' As the engine does, each text is matched before it is invoked.
        Assert.Equal(0, IdOf(root, GetType(Integer), "FirstNumber", True, Numbers()))
        Assert.Equal(3, IdOf(root, GetType(String), Divisible, False, Numbers()))
        Dim first As New Location(Of Integer) With {.Value = 12}
        Dim second As New Location(Of Integer) With {.Value = 5}
        Dim locations As New List(Of Location) From {first, second}
        ' 12 Mod 5 is 2, so the test is False; ids 3 and 4 give their text whatever the test says.
        Assert.Equal(Of Object)(False, root.InvokeExpression(2, locations))
        Assert.Equal(Of Object)("12 is divisible by 5.", root.InvokeExpression(3, locations))
        Assert.Equal(Of Object)("12 is NOT divisible by 5.", root.InvokeExpression(4, locations))

        ' The returned Location writes through to first only and leaves second unchanged.
        Dim firstNumber As Location(Of Integer) = CType(root.InvokeExpression(0, locations), Location(Of Integer))
        firstNumber.Value = 10
        Assert.Equal(10, first.Value)
        Assert.Equal(5, second.Value)
        ' Now 10 Mod 5 is 0, so the test becomes True.
        Assert.Equal(Of Object)(True, root.InvokeExpression(2, locations))
        CType(root.InvokeExpression(1, locations), Location(Of Integer)).Value = 0
        Assert.Equal(10, first.Value)
        Assert.Equal(0, second.Value)
        ' Mod by zero raises DivideByZeroException instead of returning a value.
        Assert.Throws(Of DivideByZeroException)(Function() root.InvokeExpression(2, locations))

        ' An unknown id gives Nothing.
        Assert.Null(root.InvokeExpression(5, locations))
    End Sub

    <Fact>
    Public Sub GetExpressionTreeForExpressionGivesTheTreeOfEachId()
        ' TreeText shows each data-context constant as ctx; the tree prints Modulo as %.
        Assert.Equal("() => ctx.FirstNumber", TreeText(root.GetExpressionTreeForExpression(0, Numbers()), GetType(Integer)))
        Assert.Equal("() => ctx.SecondNumber", TreeText(root.GetExpressionTreeForExpression(1, Numbers()), GetType(Integer)))
        Assert.Equal("() => ((ctx.FirstNumber % ctx.SecondNumber) == 0)", TreeText(root.GetExpressionTreeForExpression(2, Numbers()), GetType(Boolean)))
        Assert.Equal("() => Concat(ctx.FirstNumber.ToString(), "" is divisible by "", ctx.SecondNumber.ToString(), ""."")", TreeText(root.GetExpressionTreeForExpression(3, Numbers()), GetType(String)))
        Assert.Equal("() => Concat(ctx.FirstNumber.ToString(), "" is NOT divisible by "", ctx.SecondNumber.ToString(), ""."")", TreeText(root.GetExpressionTreeForExpression(4, Numbers()), GetType(String)))
        Assert.Null(root.GetExpressionTreeForExpression(5, Numbers()))
    End Sub
End Class
