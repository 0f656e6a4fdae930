Imports System.Linq.Expressions
Imports System.Text.RegularExpressions

''' <summary>The calls that the tests make on a compiled expression root as the engine does.</summary>
Public Module RootCalls
    ''' <summary>The id that CanExecuteExpression gives, -1 for a miss, which must also answer False.</summary>
    Public Function IdOf(root As ICompiledExpressionRoot, type As Type, text As String, isReference As Boolean, locations As IList(Of LocationReference)) As Integer
        Dim id As Integer = 99
        Dim matched As Boolean = root.CanExecuteExpression(type, text, isReference, locations, id)
        Assert.Equal(matched, id <> -1)
        Return id
    End Function

    ''' <summary>The text of a tree of the given result type, with each data context shown as ctx.</summary>
    Public Function TreeText(tree As Expression, resultType As Type) As String
        Assert.Equal(resultType, CType(tree, LambdaExpression).ReturnType)
        Return Regex.Replace(tree.ToString(), "value\([^)]*\)", "ctx")
    End Function
End Module
