Imports System.Linq.Expressions
Imports System.Text.RegularExpressions

Public Module TreeText
    ''' <summary>The text of a tree of the given result type, with each data context shown as ctx.</summary>
    Public Function [Of](tree As Expression, resultType As Type) As String
        Assert.Equal(resultType, CType(tree, LambdaExpression).ReturnType)
        Return Regex.Replace(tree.ToString(), "value\([^)]*\)", "ctx")
    End Function
End Module
