Option Strict On
Option Explicit On

''' <summary>
''' Answers the workflow runtime's requests for the four expressions of the counting loop. Id 0 is
''' the loop's test, id 1 the writable reference to Counter, id 2 the incremented value and id 3
''' the appended line. The same id must mean the same expression in CanExecuteExpression, both
''' InvokeExpression overloads and GetExpressionTreeForExpression.
''' </summary>
Public Class WhileActivity_Expressions
Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot
    ''' <summary>
    ''' The activity whose data-context activities are looked up on the first context-based invoke.
    ''' The constructor refuses Nothing, so this field is never Nothing afterwards.
    ''' </summary>
    Private rootActivity As Global.System.Activities.Activity

    ''' <summary>
    ''' Stays Nothing until the first call of the context-based InvokeExpression, then is filled and
    ''' kept for every later call.
    ''' </summary>
    Private dataContextActivities As Object

    ''' <summary>
    ''' Passed unchanged to both CompiledDataContext lookups and never reassigned.
    ''' </summary>
    Private forImplementation As Boolean = True

    Public Sub New(ByVal rootActivity As Global.System.Activities.Activity)
        If (rootActivity Is Nothing) Then
            Throw New Global.System.ArgumentNullException("rootActivity")
        End If

        Me.rootActivity = rootActivity

    End Sub

    Public Function GetLanguage() As String Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.GetLanguage
        Return "VB"
    End Function

    ''' <summary>
    ''' Serves the engine during execution. The data-context array comes from the base class's cache
    ''' for this activity context, and each slot is built only when empty, so a context stored there
    ''' is reused by later calls that get the same array. Id 1 returns a Location rather than a
    ''' value; ids 0, 2 and 3 return the computed Object.
    ''' </summary>
    Public Function InvokeExpression(ByVal expressionId As Integer, ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal activityContext As Global.System.Activities.ActivityContext) As Object Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.InvokeExpression
        ' Resolved once per instance; the result depends only on rootActivity and
        ' forImplementation, which never change.
        If (Me.dataContextActivities Is Nothing) Then
            Me.dataContextActivities = Global.System.Activities.XamlIntegration.CompiledDataContext.GetDataContextActivities(Me.rootActivity, Me.forImplementation)
        End If
        ' Slot 0 holds the writable context for id 1, slot 1 the read-only context for ids 0, 2 and 3.
        Dim dataContexts() As Global.System.Activities.XamlIntegration.CompiledDataContext = Global.System.Activities.XamlIntegration.CompiledDataContext.GetCompiledDataContextCache(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
        If (expressionId = 1) Then
            If (dataContexts(0) Is Nothing) Then
                ' The True flag makes the constructor compute locationsOffset from the count
                ' Validate recorded, so CanExecuteExpression must have matched id 1 before this
                ' first call.
                dataContexts(0) = New WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1(locations, activityContext, true)
            End If
            Dim dataContext As WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1 = CType(dataContexts(0),WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1)
            ' The returned Location reads through ValueType___Expr1Get, which reloads Counter from
            ' the workflow each time. It writes through ValueType___Expr1Set, which pushes the new
            ' value back, and this is how an assignment to Counter reaches the variable.
            Return dataContext.GetLocation(Of Integer)(AddressOf dataContext.ValueType___Expr1Get, AddressOf dataContext.ValueType___Expr1Set, expressionId, Me.rootActivity, activityContext)
        ElseIf (expressionId = 0) OrElse (expressionId = 2) OrElse (expressionId = 3) Then
            If (dataContexts(1) Is Nothing) Then
                dataContexts(1) = New WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1_ForReadOnly(locations, activityContext, true)
            End If
            ' All three ids share one read-only context, which picks the expression by id.
            Return CType(dataContexts(1),WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1_ForReadOnly).ValueType___ExprGet(expressionId)
        Else
            ' Unknown ids, including the -1 that CanExecuteExpression reports on a miss, yield
            ' Nothing rather than an exception.
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Uses the same id dispatch as the overload above, but over locations that are already
    ''' resolved, and builds a new data context on every call with no cache. As above, Validate must
    ''' have run first for the offset to be right.
    ''' </summary>
    Public Function InvokeExpression(ByVal expressionId As Integer, ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.Location)) As Object Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.InvokeExpression
        If (expressionId = 1) Then
            Dim dataContext As WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1 = New WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1(locations, true)
            ' This Location wraps the same getter and setter, so a write to it lands in the passed
            ' Location list.
            Return dataContext.GetLocation(Of Integer)(AddressOf dataContext.ValueType___Expr1Get, AddressOf dataContext.ValueType___Expr1Set)
        ElseIf (expressionId = 0) OrElse (expressionId = 2) OrElse (expressionId = 3) Then
            Return (New WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1_ForReadOnly(locations, true)).ValueType___ExprGet(expressionId)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Branches are tried in id order, and the first full match wins. Validate is passed True and
    ''' 0, so the position it checks is counted back from the end of locations, whatever outer
    ''' variables come first. A miss sets expressionId to -1 and answers False.
    ''' </summary>
    Public Function CanExecuteExpression(ByVal type As Global.System.Type, ByVal expressionText As String, ByVal isReference As Boolean, ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByRef expressionId As Integer) As Boolean Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.CanExecuteExpression
        ' Matching is by exact text, result type and whether a reference is wanted, as in
        ' IfActivity_Expressions.
        If ((Not (isReference)  _
                    AndAlso (type Is GetType(Boolean))  _
                    AndAlso (expressionText = "Counter < 100")  _
                    AndAlso WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1_ForReadOnly.Validate(locations, true, 0))) Then
            expressionId = 0
            Return true
        ElseIf ((isReference  _
                    AndAlso (type Is GetType(Integer))  _
                    AndAlso (expressionText = "Counter")  _
                    AndAlso WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1.Validate(locations, true, 0))) Then
            ' Only this branch runs the writable context's Validate, so only this branch records
            ' the count that context's constructors later read.
            expressionId = 1
            Return true
        ElseIf ((Not (isReference)  _
                    AndAlso (type Is GetType(Integer))  _
                    AndAlso (expressionText = "Counter + 1")  _
                    AndAlso WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1_ForReadOnly.Validate(locations, true, 0))) Then
            expressionId = 2
            Return true
        ElseIf ((Not (isReference)  _
                    AndAlso (type Is GetType(String))  _
                    AndAlso (expressionText = """The counter is now "" + Counter.ToString + "".""")  _
                    AndAlso WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1_ForReadOnly.Validate(locations, true, 0))) Then
            expressionId = 3
            Return true
        Else
            expressionId = -1
            Return false
        End If
    End Function

    ''' <summary>
    ''' Gives an empty list for every id, unknown ones included.
    ''' </summary>
    Public Function GetRequiredLocations(ByVal expressionId As Integer) As Global.System.Collections.Generic.IList(Of String) Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.GetRequiredLocations
        Return New Global.System.Collections.Generic.List(Of String)
    End Function

    ''' <summary>
    ''' Builds a fresh context from the references on each call. The constructors used here take no
    ''' flag, so locationsOffset stays 0, and the trees read Counter as a field of that context.
    ''' </summary>
    Public Function GetExpressionTreeForExpression(ByVal expressionId As Integer, ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference)) As Global.System.Linq.Expressions.Expression Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.GetExpressionTreeForExpression
        If (expressionId = 1) Then
            Return (New WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1(locationReferences)).__Expr1GetTree
        ElseIf (expressionId = 0) OrElse (expressionId = 2) OrElse (expressionId = 3) Then
            Return (New WhileActivity_Expressions.WhileActivity_Expressions_TypedDataContext1_ForReadOnly(locationReferences)).__ExprGetTree(expressionId)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Writable context for id 1, over Counter, the one variable of the Sequence that holds the
    ''' loop. The levels around it hold no variable and are left out.
    ''' </summary>
    Private Class WhileActivity_Expressions_TypedDataContext1
        Inherits Global.System.Activities.XamlIntegration.CompiledDataContext
        ''' <summary>
        ''' The number of outer entries that come before Counter in the location list. Example: with
        ''' Outer and Counter in scope, 2 minus the recorded 1 gives 1.
        ''' </summary>
        Private locationsOffset As Integer

        ''' <summary>Written by Validate and read by the constructors, as in IfActivity_Expressions.</summary>
        Private Shared expectedLocationsCount As Integer

        ''' <summary>
        ''' Declared Protected, which is why the tree looks it up with the NonPublic flag. It holds
        ''' a copy that GetValueTypeValues refreshes from the location.
        ''' </summary>
        Protected Counter As Integer

        ''' <summary>
        ''' With computelocationsOffset False, the offset stays 0, which treats Counter as the first
        ''' location.
        ''' </summary>
        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal activityContext As Global.System.Activities.ActivityContext, ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, activityContext)
            If computelocationsOffset Then
                Me.locationsOffset = (locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.Location), ByVal computelocationsOffset As Boolean)
            MyBase.New(locations)
            If computelocationsOffset Then
                Me.locationsOffset = (locations.Count - expectedLocationsCount)
            End If
        End Sub

        ''' <summary>
        ''' Used only to build trees; no offset is computed.
        ''' </summary>
        Public Sub New(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference))
            MyBase.New(locationReferences)
        End Sub

        Friend Function __Expr1GetTree() As Global.System.Linq.Expressions.Expression
            ' A parameterless lambda that returns this instance's Counter field, giving the tree
            ' the Integer result type that id 1 declares. The base rewrite is applied before the
            ' tree is returned.
            Dim exprTreeRoot As Global.System.Linq.Expressions.Expression(Of Global.System.Func(Of Integer)) = Global.System.Linq.Expressions.Expression.Lambda(Of Global.System.Func(Of Integer))(Global.System.Linq.Expressions.Expression.Field(Global.System.Linq.Expressions.Expression.Constant(Me), GetType(WhileActivity_Expressions_TypedDataContext1).GetField("Counter",Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance)))
            Return MyBase.RewriteExpressionTree(exprTreeRoot)
        End Function

        ''' <summary>
        ''' Reloads before reading, so a value set in the workflow since the last call is seen.
        ''' </summary>
        Public Function ValueType___Expr1Get() As Integer
            Me.GetValueTypeValues()
            Return Me.Counter
        End Function

        ''' <summary>
        ''' Order matters here: the field is set first, then SetValueTypeValues copies it to the
        ''' location. If the steps were reversed, the old value would be written.
        ''' </summary>
        Public Sub ValueType___Expr1Set(ByVal value As Integer)
            Me.Counter = value
            Me.SetValueTypeValues()
        End Sub

        Protected Overrides Sub GetValueTypeValues()
            ' The location's value comes back as an Object and is converted to Integer here;
            ' Validate accepts only an Integer Counter, and this conversion relies on that.
            Me.Counter = CType(MyBase.GetVariableValue(0 + Me.locationsOffset),Integer)
            MyBase.GetValueTypeValues()
        End Sub

        ''' <summary>
        ''' Writes Counter back at the same offset that GetValueTypeValues reads, then lets the base
        ''' finish.
        ''' </summary>
        Protected Overrides Sub SetValueTypeValues()
            MyBase.SetVariableValue(0 + Me.locationsOffset, Me.Counter)
            MyBase.SetValueTypeValues()
        End Sub

        ''' <summary>
        ''' Counter, an Integer, must be the last reference in scope. A variable renamed or retyped
        ''' in the workflow makes the text match in CanExecuteExpression fail here.
        ''' </summary>
        Public Shared Function Validate(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
            ' An empty scope fails at once instead of indexing out of range.
            If (validateLocationCount AndAlso (locationReferences.Count < 1)) Then
                Return false
            Else
                If validateLocationCount Then
                    ' When the count is validated, the passed offset is ignored and Counter must
                    ' be the last reference. Example: with Outer and Counter, the offset becomes
                    ' 1.
                    offset = (locationReferences.Count - 1)
                End If
                ' Recorded on every call, even when the name check then fails.
                expectedLocationsCount = 1
                ' The type check is exact, so a Long Counter fails, and the tests expect a
                ' lower-case counter to fail as well.
                Return (locationReferences((offset + 0)).Name = "Counter") AndAlso (locationReferences((offset + 0)).Type Is GetType(Integer))
            End If
        End Function
    End Class

    ''' <summary>
    ''' Read-only context for ids 0, 2 and 3. It loads Counter but never writes it back.
    ''' </summary>
    Private Class WhileActivity_Expressions_TypedDataContext1_ForReadOnly
        Inherits Global.System.Activities.XamlIntegration.CompiledDataContext
        ''' <summary>
        ''' Plays the same role as the writable context's offset, but depends on this class's own
        ''' recorded count.
        ''' </summary>
        Private locationsOffset As Integer

        ''' <summary>
        ''' Separate from the writable class's count; only the branches for ids 0, 2 and 3 set it.
        ''' </summary>
        Private Shared expectedLocationsCount As Integer

        Protected Counter As Integer

        ''' <summary>
        ''' As in the writable context, a correct offset relies on this class's Validate having run
        ''' first.
        ''' </summary>
        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal activityContext As Global.System.Activities.ActivityContext, ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, activityContext)
            If computelocationsOffset Then
                Me.locationsOffset = (locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.Location), ByVal computelocationsOffset As Boolean)
            MyBase.New(locations)
            If computelocationsOffset Then
                Me.locationsOffset = (locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference))
            MyBase.New(locationReferences)
        End Sub

        ''' <summary>The tree of id 0, 2 or 3, reading Counter from this context's field.</summary>
        Friend Function __ExprGetTree(ByVal expressionId As Integer) As Global.System.Linq.Expressions.Expression
            ' Built once and shared by all three trees.
            Dim counterField As Global.System.Linq.Expressions.Expression = Global.System.Linq.Expressions.Expression.Field(Global.System.Linq.Expressions.Expression.Constant(Me), GetType(WhileActivity_Expressions_TypedDataContext1_ForReadOnly).GetField("Counter",Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance))
            Dim exprTreeRoot As Global.System.Linq.Expressions.Expression
            If (expressionId = 0) Then
                ' Constant(100) is an Integer, so LessThan compares two Integers without a
                ' conversion.
                exprTreeRoot = Global.System.Linq.Expressions.Expression.Lambda(Of Global.System.Func(Of Boolean))(Global.System.Linq.Expressions.Expression.LessThan(counterField, Global.System.Linq.Expressions.Expression.Constant(100)))
            ElseIf (expressionId = 2) Then
                ' Visual Basic checks Integer addition for overflow, so the tree does too.
                exprTreeRoot = Global.System.Linq.Expressions.Expression.Lambda(Of Global.System.Func(Of Integer))(Global.System.Linq.Expressions.Expression.AddChecked(counterField, Global.System.Linq.Expressions.Expression.Constant(1)))
            Else
                ' Selects String.Concat(String, String, String); the middle argument calls the
                ' parameterless Integer.ToString. Every id other than 0 or 2 reaches this branch.
                exprTreeRoot = Global.System.Linq.Expressions.Expression.Lambda(Of Global.System.Func(Of String))(Global.System.Linq.Expressions.Expression.Call(GetType(String).GetMethod("Concat", New Global.System.Type() {GetType(String), GetType(String), GetType(String)}), Global.System.Linq.Expressions.Expression.Constant("The counter is now "), Global.System.Linq.Expressions.Expression.Call(counterField, GetType(Integer).GetMethod("ToString", Global.System.Type.EmptyTypes)), Global.System.Linq.Expressions.Expression.Constant(".")))
            End If
            Return MyBase.RewriteExpressionTree(exprTreeRoot)
        End Function

        ''' <summary>The value of id 0, 2 or 3 over Counter, reloaded before every read.</summary>
        Public Function ValueType___ExprGet(ByVal expressionId As Integer) As Object
            ' Reloads Counter so each evaluation sees the variable's current value. As in the
            ' tree, any id other than 0 or 2 gets the text line.
            Me.GetValueTypeValues()
            If (expressionId = 0) Then
                ' Example: 99 gives True, while 100 gives False and ends the loop.
                Return (Me.Counter < 100)
            ElseIf (expressionId = 2) Then
                ' Example: 99 gives 100, while Integer.MaxValue raises OverflowException, matching
                ' the AddChecked tree.
                Return (Me.Counter + 1)
            Else
                ' Example: 11 gives "The counter is now 11.".
                Return ("The counter is now " + (Me.Counter.ToString + "."))
            End If
        End Function

        ''' <summary>
        ''' Reads at locationsOffset, so the offset computed by the constructor decides which
        ''' location is treated as Counter.
        ''' </summary>
        Protected Overrides Sub GetValueTypeValues()
            Me.Counter = CType(MyBase.GetVariableValue(0 + Me.locationsOffset),Integer)
            MyBase.GetValueTypeValues()
        End Sub

        ''' <summary>
        ''' Makes the same checks as the writable context's Validate, but records the count for this
        ''' class only.
        ''' </summary>
        Public Shared Function Validate(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
            If (validateLocationCount AndAlso (locationReferences.Count < 1)) Then
                Return false
            Else
                If validateLocationCount Then
                    offset = (locationReferences.Count - 1)
                End If
                expectedLocationsCount = 1
                Return (locationReferences((offset + 0)).Name = "Counter") AndAlso (locationReferences((offset + 0)).Type Is GetType(Integer))
            End If
        End Function
    End Class
End Class
