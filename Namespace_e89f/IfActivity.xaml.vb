' Supplies compiled Visual Basic expressions for a workflow that reads two Integer variables,
' FirstNumber and SecondNumber, and tests whether the first divides evenly by the second. The
' runtime first asks CanExecuteExpression to match an expression's text, result type and reference
' kind to an id. It then calls InvokeExpression or GetExpressionTreeForExpression with that id.
' Ids 0 and 1 yield writable locations for the two variables, id 2 yields the divisibility test,
' and ids 3 and 4 yield messages. Values move between workflow variables and typed context fields
' through two nested-class chains, one read/write and one read-only, and every level of a chain
' receives the same offset into the location list.
Option Strict On
Option Explicit On

''' <summary>
''' Each id means the same thing in all four interface methods: 0 is FirstNumber, 1 is SecondNumber,
''' 2 is the Mod test, 3 is the divisible message and 4 is the not-divisible message. Adding an
''' expression means extending every one of those dispatch chains together.
''' </summary>
Public Class IfActivity_Expressions
Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot
    ''' <summary>
    ''' Activity whose data contexts are looked up; the constructor requires it to be non-null, and
    ''' it is passed to every cache lookup and GetLocation call.
    ''' </summary>
    Private rootActivity As Global.System.Activities.Activity
    ''' <summary>
    ''' Data-context activities for the root, fetched on the first InvokeExpression call that has an
    ''' ActivityContext and then kept for the life of this instance. It is held as Object because it
    ''' is only passed back to the cache lookup.
    ''' </summary>
    Private dataContextActivities As Object
    ''' <summary>
    ''' Never reassigned in this class, so every lookup made by this instance passes True for the
    ''' implementation view of the root.
    ''' </summary>
    Private forImplementation As Boolean = True

    ''' <summary>
    ''' Rejects a null root at once, because the later lookups in InvokeExpression all depend on it.
    ''' </summary>
    Public Sub New(ByVal rootActivity As Global.System.Activities.Activity)
        If (rootActivity Is Nothing) Then
            Throw New Global.System.ArgumentNullException("rootActivity")
        End If

        Me.rootActivity = rootActivity

    End Sub

    ''' <summary>
    ''' Reports that the expression texts matched in CanExecuteExpression are Visual Basic, which is
    ''' why they use Mod, and ToString without parentheses.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Public Function GetLanguage() As String Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.GetLanguage
        Return "VB"
    End Function

    ''' <summary>
    ''' Runtime entry point: resolves the data context for the current ActivityContext, then
    ''' evaluates the expression with the given id. Read/write ids return a Location of Integer so
    ''' the caller can both read and assign. Read-only ids return the computed value boxed as
    ''' Object.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Public Function InvokeExpression(ByVal expressionId As Integer, ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal activityContext As Global.System.Activities.ActivityContext) As Object Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.InvokeExpression
        ' Computed lazily and only once; the value depends only on rootActivity and
        ' forImplementation, and neither changes after construction.
        If (Me.dataContextActivities Is Nothing) Then
            Me.dataContextActivities = IfActivity_Expressions.IfActivity_Expressions_TypedDataContext0.GetDataContextActivitiesHelper(Me.rootActivity, Me.forImplementation)
        End If
        If (expressionId = 0) Then
            ' Asks for a two-slot array, matching the count 2 passed in every branch: slot 0 is
            ' used for the read/write context and slot 1 for the read-only one.
            Dim dataContexts() As Global.System.Activities.XamlIntegration.CompiledDataContext = IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
            ' An empty slot means no context has been built yet for this activity context. The new
            ' context is stored in the slot so later lookups through the same array reuse it
            ' instead of rebuilding it. Passing True makes the constructor compute where
            ' FirstNumber sits in locations.
            If (dataContexts(0) Is Nothing) Then
                dataContexts(0) = New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2(locations, activityContext, true)
            End If
            Dim dataContext As IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2 = CType(dataContexts(0),IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2)
            ' The location wraps the getter and setter delegates. Reading it reloads both
            ' variables; writing it assigns FirstNumber and writes both variables back.
            Return dataContext.GetLocation(Of Integer)(AddressOf dataContext.ValueType___Expr0Get, AddressOf dataContext.ValueType___Expr0Set, expressionId, Me.rootActivity, activityContext)
        ElseIf (expressionId = 1) Then
            ' Uses the same slot 0 as id 0, so ids 0 and 1 share one read/write context per
            ' activity context.
            Dim dataContexts() As Global.System.Activities.XamlIntegration.CompiledDataContext = IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
            If (dataContexts(0) Is Nothing) Then
                dataContexts(0) = New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2(locations, activityContext, true)
            End If
            Dim dataContext As IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2 = CType(dataContexts(0),IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2)
            ' Same path as id 0, but bound to SecondNumber's accessors.
            Return dataContext.GetLocation(Of Integer)(AddressOf dataContext.ValueType___Expr1Get, AddressOf dataContext.ValueType___Expr1Set, expressionId, Me.rootActivity, activityContext)
        ElseIf (expressionId = 2) Then
            ' Read-only ids share slot 1, so ids 2, 3 and 4 reuse one context once any of them has
            ' run.
            Dim dataContexts() As Global.System.Activities.XamlIntegration.CompiledDataContext = IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
            If (dataContexts(1) Is Nothing) Then
                dataContexts(1) = New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly(locations, activityContext, true)
            End If
            ' Returns a plain Boolean rather than a location. The getter reloads both variables
            ' first, so the result reflects their current values.
            Return CType(dataContexts(1),IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly).ValueType___Expr2Get
        ElseIf (expressionId = 3) Then
            Dim dataContexts() As Global.System.Activities.XamlIntegration.CompiledDataContext = IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
            If (dataContexts(1) Is Nothing) Then
                dataContexts(1) = New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly(locations, activityContext, true)
            End If
            Return CType(dataContexts(1),IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly).ValueType___Expr3Get
        ElseIf (expressionId = 4) Then
            Dim dataContexts() As Global.System.Activities.XamlIntegration.CompiledDataContext = IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
            If (dataContexts(1) Is Nothing) Then
                dataContexts(1) = New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly(locations, activityContext, true)
            End If
            Return CType(dataContexts(1),IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly).ValueType___Expr4Get
        Else
            ' Unknown ids yield Nothing rather than throwing; CanExecuteExpression only hands out
            ' ids 0 through 4.
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Overload that works directly on Location objects with no ActivityContext. It builds a fresh
    ''' context on every call, so nothing is cached and no data-context activities are looked up.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Public Function InvokeExpression(ByVal expressionId As Integer, ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.Location)) As Object Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.InvokeExpression
        If (expressionId = 0) Then
            ' True makes the constructor compute the offset from the size of locations, so the
            ' last two entries are taken as FirstNumber and SecondNumber.
            Dim dataContext As IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2 = New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2(locations, true)
            ' This GetLocation overload takes only the two delegates, without the id, root and
            ' context passed in the other overload.
            Return dataContext.GetLocation(Of Integer)(AddressOf dataContext.ValueType___Expr0Get, AddressOf dataContext.ValueType___Expr0Set)
        ElseIf (expressionId = 1) Then
            Dim dataContext As IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2 = New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2(locations, true)
            Return dataContext.GetLocation(Of Integer)(AddressOf dataContext.ValueType___Expr1Get, AddressOf dataContext.ValueType___Expr1Set)
        ElseIf (expressionId = 2) Then
            ' Read-only context: it has no setters and never writes variables back.
            Dim dataContext As IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly = New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly(locations, true)
            Return dataContext.ValueType___Expr2Get
        ElseIf (expressionId = 3) Then
            Dim dataContext As IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly = New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly(locations, true)
            Return dataContext.ValueType___Expr3Get
        ElseIf (expressionId = 4) Then
            Dim dataContext As IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly = New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly(locations, true)
            Return dataContext.ValueType___Expr4Get
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Matches an expression by exact text, requested result type, and whether a reference
    ''' (assignable) result is wanted. It then checks that the location references end with
    ''' FirstNumber and SecondNumber, both of type Integer. On success it sets expressionId and
    ''' returns True; otherwise expressionId is -1. Validate also records the expected location
    ''' count of 2, which the contexts rely on when they later compute their offset.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Public Function CanExecuteExpression(ByVal type As Global.System.Type, ByVal expressionText As String, ByVal isReference As Boolean, ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByRef expressionId As Integer) As Boolean Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.CanExecuteExpression
        ' Under the default binary Option Compare, the text must match exactly, including case and
        ' spaces, so firstNumber would fall through to the Else branch. Because AndAlso
        ' short-circuits, Validate runs only once text, type and reference kind already match.
        If ((isReference  _
                    AndAlso (type Is GetType(Integer))  _
                    AndAlso (expressionText = "FirstNumber")  _
                    AndAlso IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2.Validate(locations, true, 0))) Then
            expressionId = 0
            Return true
        ElseIf ((isReference  _
                    AndAlso (type Is GetType(Integer))  _
                    AndAlso (expressionText = "SecondNumber")  _
                    AndAlso IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2.Validate(locations, true, 0))) Then
            expressionId = 1
            Return true
        ElseIf ((Not (isReference)  _
                    AndAlso (type Is GetType(Boolean))  _
                    AndAlso (expressionText = "FirstNumber mod SecondNumber = 0")  _
                    AndAlso IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly.Validate(locations, true, 0))) Then
            expressionId = 2
            Return true
        ElseIf ((Not (isReference)  _
                    AndAlso (type Is GetType(String))  _
                    AndAlso (expressionText = "FirstNumber.ToString + "" is divisible by ""+ SecondNumber.ToString + "".""")  _
                    AndAlso IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly.Validate(locations, true, 0))) Then
            ' With its doubled quotes read as single quotes, the matched text is
            ' FirstNumber.ToString + " is divisible by "+ SecondNumber.ToString + "."; the missing
            ' space before the second plus is part of the match.
            expressionId = 3
            Return true
        ElseIf ((Not (isReference)  _
                    AndAlso (type Is GetType(String))  _
                    AndAlso (expressionText = "FirstNumber.ToString + "" is NOT divisible by ""+ SecondNumber.ToString + "".""")  _
                    AndAlso IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly.Validate(locations, true, 0))) Then
            expressionId = 4
            Return true
        Else
            ' -1 lies outside 0 to 4, so both InvokeExpression and GetExpressionTreeForExpression
            ' return Nothing for it.
            expressionId = -1
            Return false
        End If
    End Function

    ''' <summary>
    ''' Returns a new empty list for every id, so no expression here asks for named locations beyond
    ''' the list it is already given.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Public Function GetRequiredLocations(ByVal expressionId As Integer) As Global.System.Collections.Generic.IList(Of String) Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.GetRequiredLocations
        Return New Global.System.Collections.Generic.List(Of String)
    End Function

    ''' <summary>
    ''' Builds a LINQ expression tree equivalent to the compiled expression for the given id.
    ''' Contexts are created from location references only, without values or offset computation,
    ''' because the tree reads fields of the context object rather than evaluating them now.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Public Function GetExpressionTreeForExpression(ByVal expressionId As Integer, ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference)) As Global.System.Linq.Expressions.Expression Implements Global.System.Activities.XamlIntegration.ICompiledExpressionRoot.GetExpressionTreeForExpression
        ' Each branch builds its own context, which the tree captures as a constant, so the tree's
        ' field reads refer to that instance.
        If (expressionId = 0) Then
            Return (New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2(locationReferences)).__Expr0GetTree
        ElseIf (expressionId = 1) Then
            Return (New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2(locationReferences)).__Expr1GetTree
        ElseIf (expressionId = 2) Then
            Return (New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly(locationReferences)).__Expr2GetTree
        ElseIf (expressionId = 3) Then
            Return (New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly(locationReferences)).__Expr3GetTree
        ElseIf (expressionId = 4) Then
            Return (New IfActivity_Expressions.IfActivity_Expressions_TypedDataContext2_ForReadOnly(locationReferences)).__Expr4GetTree
        Else
            ' Returns Nothing for an unknown id, as InvokeExpression does.
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Base of the read/write chain; it holds no variables of its own. Its Validate accepts any
    ''' reference list. Its offset is set from TypedDataContext1, which passes down the offset
    ''' computed in TypedDataContext2.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Private Class IfActivity_Expressions_TypedDataContext0
        Inherits Global.System.Activities.XamlIntegration.CompiledDataContext
        ''' <summary>
        ''' Offset into the locations list, assigned only through SetLocationsOffset.
        ''' </summary>
        Private locationsOffset As Integer

        ''' <summary>
        ''' Shared across all instances of this class; Validate sets it to 0 because this level adds
        ''' no variables.
        ''' </summary>
        Private Shared expectedLocationsCount As Integer

        ''' <summary>
        ''' The Boolean selects whether this level computes its own offset from the list size.
        ''' Derived classes pass False and push their own offset down instead.
        ''' </summary>
        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal activityContext As Global.System.Activities.ActivityContext, ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, activityContext)
            ' The offset is the list size minus the count Validate recorded, so variables are
            ' located counting back from the end of the list.
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        ''' <summary>
        ''' Same as the constructor above, but for a list of Location values, as used by the
        ''' InvokeExpression overload without an ActivityContext.
        ''' </summary>
        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.Location), ByVal computelocationsOffset As Boolean)
            MyBase.New(locations)
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        ''' <summary>
        ''' Reference-only constructor used when building expression trees; no offset is set, so it
        ''' stays at its default of 0.
        ''' </summary>
        Public Sub New(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference))
            MyBase.New(locationReferences)
        End Sub

        ''' <summary>
        ''' Lets the root class fetch the data-context activities through this nested type; the
        ''' result is passed back unchanged to GetCompiledDataContextCacheHelper.
        ''' </summary>
        Friend Shared Function GetDataContextActivitiesHelper(ByVal compiledRoot As Global.System.Activities.Activity, ByVal forImplementation As Boolean) As Object
            Return Global.System.Activities.XamlIntegration.CompiledDataContext.GetDataContextActivities(compiledRoot, forImplementation)
        End Function

        ''' <summary>
        ''' Returns the array of cached contexts for this activity context, with
        ''' compiledDataContextCount slots; the root always asks for 2.
        ''' </summary>
        Friend Shared Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As Global.System.Activities.ActivityContext, ByVal compiledRoot As Global.System.Activities.Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As Global.System.Activities.XamlIntegration.CompiledDataContext()
            Return Global.System.Activities.XamlIntegration.CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
        End Function

        ''' <summary>
        ''' Derived SetLocationsOffset methods shadow this one and reach it through MyBase, so a
        ''' single call on the most derived level sets every level.
        ''' </summary>
        Public Overridable Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
            Me.locationsOffset = locationsOffsetValue
        End Sub

        ''' <summary>
        ''' Lowest step of the Validate chain. A list count is never below 0, so whenever this is
        ''' reached it returns True and records an expected count of 0 for this level. The offset
        ''' argument is not used at this level.
        ''' </summary>
        Public Shared Function Validate(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
            If (validateLocationCount AndAlso (locationReferences.Count < 0)) Then
                Return false
            Else
                expectedLocationsCount = 0
                Return true
            End If
        End Function
    End Class

    ''' <summary>
    ''' Read-only counterpart of TypedDataContext0, at the bottom of the chain used for ids 2 to 4;
    ''' its members behave the same as those of TypedDataContext0.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Private Class IfActivity_Expressions_TypedDataContext0_ForReadOnly
        Inherits Global.System.Activities.XamlIntegration.CompiledDataContext
        Private locationsOffset As Integer

        Private Shared expectedLocationsCount As Integer

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal activityContext As Global.System.Activities.ActivityContext, ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, activityContext)
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.Location), ByVal computelocationsOffset As Boolean)
            MyBase.New(locations)
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference))
            MyBase.New(locationReferences)
        End Sub

        Friend Shared Function GetDataContextActivitiesHelper(ByVal compiledRoot As Global.System.Activities.Activity, ByVal forImplementation As Boolean) As Object
            Return Global.System.Activities.XamlIntegration.CompiledDataContext.GetDataContextActivities(compiledRoot, forImplementation)
        End Function

        Friend Shared Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As Global.System.Activities.ActivityContext, ByVal compiledRoot As Global.System.Activities.Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As Global.System.Activities.XamlIntegration.CompiledDataContext()
            Return Global.System.Activities.XamlIntegration.CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
        End Function

        Public Overridable Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
            Me.locationsOffset = locationsOffsetValue
        End Sub

        Public Shared Function Validate(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
            If (validateLocationCount AndAlso (locationReferences.Count < 0)) Then
                Return false
            Else
                expectedLocationsCount = 0
                Return true
            End If
        End Function
    End Class

    ''' <summary>
    ''' Middle level of the read/write chain, adding no variables; it only forwards offsets and
    ''' validation between TypedDataContext2 and TypedDataContext0.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Private Class IfActivity_Expressions_TypedDataContext1
        Inherits IfActivity_Expressions.IfActivity_Expressions_TypedDataContext0
        Private locationsOffset As Integer

        ''' <summary>
        ''' Separate from the base class field of the same name; each level keeps its own expected
        ''' count.
        ''' </summary>
        Private Shared expectedLocationsCount As Integer

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal activityContext As Global.System.Activities.ActivityContext, ByVal computelocationsOffset As Boolean)
            ' False stops the base from computing its own offset. The offset is pushed down
            ' through SetLocationsOffset instead, so all levels end up holding the same value.
            MyBase.New(locations, activityContext, false)
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.Location), ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, false)
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference))
            MyBase.New(locationReferences)
        End Sub

        Friend Shared Shadows Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As Global.System.Activities.ActivityContext, ByVal compiledRoot As Global.System.Activities.Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As Global.System.Activities.XamlIntegration.CompiledDataContext()
            Return Global.System.Activities.XamlIntegration.CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
        End Function

        ''' <summary>
        ''' Shadows, not Overrides, so which version runs depends on the declared type used for the
        ''' call. Each level stores the offset and hands it to its base.
        ''' </summary>
        Public Overridable Shadows Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
            Me.locationsOffset = locationsOffsetValue
            MyBase.SetLocationsOffset(Me.locationsOffset)
        End Sub

        ''' <summary>
        ''' Checks this level's count (never below 0) and records 0 expected locations. It then
        ''' continues to the base with count checking off and the caller's offset unchanged.
        ''' </summary>
        Public Shared Shadows Function Validate(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
            If (validateLocationCount AndAlso (locationReferences.Count < 0)) Then
                Return false
            Else
                expectedLocationsCount = 0
                Return IfActivity_Expressions.IfActivity_Expressions_TypedDataContext0.Validate(locationReferences, false, offset)
            End If
        End Function
    End Class

    ''' <summary>
    ''' Read-only counterpart of TypedDataContext1; it links TypedDataContext2_ForReadOnly to
    ''' TypedDataContext0_ForReadOnly in the same way.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Private Class IfActivity_Expressions_TypedDataContext1_ForReadOnly
        Inherits IfActivity_Expressions.IfActivity_Expressions_TypedDataContext0_ForReadOnly
        Private locationsOffset As Integer

        Private Shared expectedLocationsCount As Integer

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal activityContext As Global.System.Activities.ActivityContext, ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, activityContext, false)
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.Location), ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, false)
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference))
            MyBase.New(locationReferences)
        End Sub

        Friend Shared Shadows Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As Global.System.Activities.ActivityContext, ByVal compiledRoot As Global.System.Activities.Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As Global.System.Activities.XamlIntegration.CompiledDataContext()
            Return Global.System.Activities.XamlIntegration.CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
        End Function

        Public Overridable Shadows Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
            Me.locationsOffset = locationsOffsetValue
            MyBase.SetLocationsOffset(Me.locationsOffset)
        End Sub

        Public Shared Shadows Function Validate(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
            If (validateLocationCount AndAlso (locationReferences.Count < 0)) Then
                Return false
            Else
                expectedLocationsCount = 0
                Return IfActivity_Expressions.IfActivity_Expressions_TypedDataContext0_ForReadOnly.Validate(locationReferences, false, offset)
            End If
        End Function
    End Class

    ''' <summary>
    ''' Read/write context for ids 0 and 1. It copies FirstNumber and SecondNumber from the
    ''' workflow's locations into fields and lets the expression read or assign a field; for
    ''' assignments it copies both fields back. Offsets count from the end of the locations list:
    ''' with five locations and two expected, the offset is 3, so FirstNumber is read from index 3
    ''' and SecondNumber from index 4.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Private Class IfActivity_Expressions_TypedDataContext2
        Inherits IfActivity_Expressions.IfActivity_Expressions_TypedDataContext1
        Private locationsOffset As Integer

        ''' <summary>
        ''' Set to 2 by Validate; the constructors subtract it from the list size to find where this
        ''' level's variables start.
        ''' </summary>
        Private Shared expectedLocationsCount As Integer

        ''' <summary>
        ''' Integer copies of the workflow variables, current only right after GetValueTypeValues
        ''' and reaching the workflow only through SetValueTypeValues. They are Protected, and the
        ''' expression trees find them by name with non-public instance binding flags.
        ''' </summary>
        Protected FirstNumber As Integer

        Protected SecondNumber As Integer

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal activityContext As Global.System.Activities.ActivityContext, ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, activityContext, false)
            If computelocationsOffset Then
                ' With locations.Count 5 and expectedLocationsCount 2, this passes 3, which
                ' SetLocationsOffset then pushes down to every level.
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.Location), ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, false)
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference))
            MyBase.New(locationReferences)
        End Sub

        Friend Shared Shadows Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As Global.System.Activities.ActivityContext, ByVal compiledRoot As Global.System.Activities.Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As Global.System.Activities.XamlIntegration.CompiledDataContext()
            Return Global.System.Activities.XamlIntegration.CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
        End Function

        ''' <summary>
        ''' Start of the offset chain for the read/write contexts: stores the offset here, then
        ''' TypedDataContext1 and TypedDataContext0 store the same value.
        ''' </summary>
        Public Overridable Shadows Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
            Me.locationsOffset = locationsOffsetValue
            MyBase.SetLocationsOffset(Me.locationsOffset)
        End Sub

        ''' <summary>
        ''' Tree for id 0: a parameterless lambda reading FirstNumber from this context, which is
        ''' held as a constant. The type and field are found by name, and GetType is told to throw
        ''' if the type is missing. Renaming the class, its namespace or the field therefore
        ''' requires changing these strings too; a missing field makes GetField return Nothing and
        ''' Expression.Field throw.
        ''' </summary>
        Friend Function __Expr0GetTree() As Global.System.Linq.Expressions.Expression
            Dim exprTreeRoot As Global.System.Linq.Expressions.Expression(Of Global.System.Func(Of Integer)) = Global.System.Linq.Expressions.Expression.Lambda(Of Global.System.Func(Of Integer))(Global.System.Linq.Expressions.Expression.Field(Global.System.Linq.Expressions.Expression.Constant(Me,Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2", true)), Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2", true).GetField("FirstNumber",Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance)), New Global.System.Linq.Expressions.ParameterExpression(-1) {})
            Return MyBase.RewriteExpressionTree(exprTreeRoot)
        End Function

        ''' <summary>
        ''' Raw accessor: reads the field as it stands, without refreshing it from the workflow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerHiddenAttribute()>  _
        Public Function __Expr0Get() As Integer
            Return Me.FirstNumber
        End Function

        ''' <summary>
        ''' Getter delegate for id 0; it reloads both variables first so the value returned is
        ''' current. If the workflow holds 12 for FirstNumber, this returns 12 even when the field
        ''' still held an older value.
        ''' </summary>
        Public Function ValueType___Expr0Get() As Integer
            Me.GetValueTypeValues()
            Return Me.__Expr0Get
        End Function

        ''' <summary>
        ''' Raw setter that changes only the field; nothing reaches the workflow until
        ''' SetValueTypeValues runs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerHiddenAttribute()>  _
        Public Sub __Expr0Set(ByVal value As Integer)
            Me.FirstNumber = value
        End Sub

        ''' <summary>
        ''' Setter delegate for id 0. The reload before assigning matters because SetValueTypeValues
        ''' writes both fields back. Without the reload, SecondNumber would be written with whatever
        ''' its field last held, such as its default 0, over the workflow's current value.
        ''' </summary>
        Public Sub ValueType___Expr0Set(ByVal value As Integer)
            Me.GetValueTypeValues()
            Me.__Expr0Set(value)
            Me.SetValueTypeValues()
        End Sub

        ''' <summary>
        ''' Tree for id 1, built the same way as for id 0 but over SecondNumber.
        ''' </summary>
        Friend Function __Expr1GetTree() As Global.System.Linq.Expressions.Expression
            Dim exprTreeRoot As Global.System.Linq.Expressions.Expression(Of Global.System.Func(Of Integer)) = Global.System.Linq.Expressions.Expression.Lambda(Of Global.System.Func(Of Integer))(Global.System.Linq.Expressions.Expression.Field(Global.System.Linq.Expressions.Expression.Constant(Me,Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2", true)), Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2", true).GetField("SecondNumber",Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance)), New Global.System.Linq.Expressions.ParameterExpression(-1) {})
            Return MyBase.RewriteExpressionTree(exprTreeRoot)
        End Function

        <Global.System.Diagnostics.DebuggerHiddenAttribute()>  _
        Public Function __Expr1Get() As Integer
            Return Me.SecondNumber
        End Function

        Public Function ValueType___Expr1Get() As Integer
            Me.GetValueTypeValues()
            Return Me.__Expr1Get
        End Function

        <Global.System.Diagnostics.DebuggerHiddenAttribute()>  _
        Public Sub __Expr1Set(ByVal value As Integer)
            Me.SecondNumber = value
        End Sub

        ''' <summary>
        ''' Setter delegate for id 1, with the same reload, assign, write-back order as id 0, so
        ''' FirstNumber is written back with its freshly loaded value.
        ''' </summary>
        Public Sub ValueType___Expr1Set(ByVal value As Integer)
            Me.GetValueTypeValues()
            Me.__Expr1Set(value)
            Me.SetValueTypeValues()
        End Sub

        ''' <summary>
        ''' Reads the two variables at offset and offset plus 1, converting each to Integer as
        ''' Option Strict requires, then lets the base levels load theirs. With offset 3 this reads
        ''' indexes 3 and 4.
        ''' </summary>
        Protected Overrides Sub GetValueTypeValues()
            Me.FirstNumber = CType(MyBase.GetVariableValue(0 + Me.locationsOffset),Integer)
            Me.SecondNumber = CType(MyBase.GetVariableValue(1 + Me.locationsOffset),Integer)
            MyBase.GetValueTypeValues()
        End Sub

        ''' <summary>
        ''' Writes both fields back to the same indexes that GetValueTypeValues reads, then lets the
        ''' base levels write theirs.
        ''' </summary>
        Protected Overrides Sub SetValueTypeValues()
            MyBase.SetVariableValue(0 + Me.locationsOffset, Me.FirstNumber)
            MyBase.SetVariableValue(1 + Me.locationsOffset, Me.SecondNumber)
            MyBase.SetValueTypeValues()
        End Sub

        ''' <summary>
        ''' Last step of validation for the read/write chain. With count checking on, the offset
        ''' argument is replaced by Count minus 2, so the two variables must be the last two
        ''' references. For references a, b, FirstNumber, SecondNumber the offset is 2, and both the
        ''' name and Integer type checks pass. Fewer than two references return False before any
        ''' index is used.
        ''' </summary>
        Public Shared Shadows Function Validate(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
            If (validateLocationCount AndAlso (locationReferences.Count < 2)) Then
                Return false
            Else
                If validateLocationCount Then
                    offset = (locationReferences.Count - 2)
                End If
                ' Recorded before the name checks, so a failed check still leaves 2 as this
                ' class's expected count.
                expectedLocationsCount = 2
                If (locationReferences((offset + 0)).Name <> "FirstNumber") OrElse (locationReferences((offset + 0)).Type IsNot GetType(Integer)) Then
                    Return false
                ElseIf (locationReferences((offset + 1)).Name <> "SecondNumber") OrElse (locationReferences((offset + 1)).Type IsNot GetType(Integer)) Then
                    Return false
                Else
                    ' Passes False so the lower levels keep the offset already found instead of
                    ' recomputing it.
                    Return IfActivity_Expressions.IfActivity_Expressions_TypedDataContext1.Validate(locationReferences, false, offset)
                End If
            End If
        End Function
    End Class

    ''' <summary>
    ''' Read-only context for ids 2, 3 and 4. It loads the same two variables as TypedDataContext2
    ''' but has no setters and no SetValueTypeValues override, so evaluating these expressions never
    ''' writes to the workflow.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(false),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Private Class IfActivity_Expressions_TypedDataContext2_ForReadOnly
        Inherits IfActivity_Expressions.IfActivity_Expressions_TypedDataContext1_ForReadOnly
        Private locationsOffset As Integer

        Private Shared expectedLocationsCount As Integer

        Protected FirstNumber As Integer

        Protected SecondNumber As Integer

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal activityContext As Global.System.Activities.ActivityContext, ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, activityContext, false)
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locations As Global.System.Collections.Generic.IList(Of Global.System.Activities.Location), ByVal computelocationsOffset As Boolean)
            MyBase.New(locations, false)
            If computelocationsOffset Then
                Me.SetLocationsOffset(locations.Count - expectedLocationsCount)
            End If
        End Sub

        Public Sub New(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference))
            MyBase.New(locationReferences)
        End Sub

        Friend Shared Shadows Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As Global.System.Activities.ActivityContext, ByVal compiledRoot As Global.System.Activities.Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As Global.System.Activities.XamlIntegration.CompiledDataContext()
            Return Global.System.Activities.XamlIntegration.CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
        End Function

        ''' <summary>
        ''' Same offset chain for the read-only side, ending in TypedDataContext0_ForReadOnly.
        ''' </summary>
        Public Overridable Shadows Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
            Me.locationsOffset = locationsOffsetValue
            MyBase.SetLocationsOffset(Me.locationsOffset)
        End Sub

        ''' <summary>
        ''' Tree for id 2: FirstNumber Modulo SecondNumber compared for equality with the constant
        ''' 0, with no lifting to null and no custom operator method, forming a parameterless
        ''' Boolean lambda.
        ''' </summary>
        Friend Function __Expr2GetTree() As Global.System.Linq.Expressions.Expression
            Dim exprTreeRoot As Global.System.Linq.Expressions.Expression(Of Global.System.Func(Of Boolean)) = Global.System.Linq.Expressions.Expression.Lambda(Of Global.System.Func(Of Boolean))(Global.System.Linq.Expressions.Expression.Equal(Global.System.Linq.Expressions.Expression.Modulo(Global.System.Linq.Expressions.Expression.Field(Global.System.Linq.Expressions.Expression.Constant(Me,Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true)), Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true).GetField("FirstNumber",Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance)), Global.System.Linq.Expressions.Expression.Field(Global.System.Linq.Expressions.Expression.Constant(Me,Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true)), Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true).GetField("SecondNumber",Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance))), Global.System.Linq.Expressions.Expression.Constant(0,GetType(Integer)),false,Nothing), New Global.System.Linq.Expressions.ParameterExpression(-1) {})
            Return MyBase.RewriteExpressionTree(exprTreeRoot)
        End Function

        ''' <summary>
        ''' For 10 and 5, 10 Mod 5 is 0, giving True; for 7 and 2 the remainder is 1, giving False.
        ''' The sign of the remainder follows the dividend, so -10 and 5 still give True. A
        ''' SecondNumber of 0 makes Integer Mod throw DivideByZeroException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerHiddenAttribute()>  _
        Public Function __Expr2Get() As Boolean
            Return ((Me.FirstNumber Mod Me.SecondNumber) = 0)
        End Function

        ''' <summary>
        ''' Reloads the variables before testing, so the result reflects their values at the time of
        ''' the call.
        ''' </summary>
        Public Function ValueType___Expr2Get() As Boolean
            Me.GetValueTypeValues()
            Return Me.__Expr2Get
        End Function

        ''' <summary>
        ''' Tree for id 3: a call to the four-string String.Concat with FirstNumber.ToString(), the
        ''' literal, SecondNumber.ToString() and a period, yielding the same text as __Expr3Get.
        ''' </summary>
        Friend Function __Expr3GetTree() As Global.System.Linq.Expressions.Expression
            Dim exprTreeRoot As Global.System.Linq.Expressions.Expression(Of Global.System.Func(Of String)) = Global.System.Linq.Expressions.Expression.Lambda(Of Global.System.Func(Of String))(Global.System.Linq.Expressions.Expression.Call(Nothing, GetType(String).GetMethod("Concat",Global.System.Reflection.BindingFlags.Public Or Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Static,Nothing,New Global.System.Type() {GetType(String),GetType(String),GetType(String),GetType(String)},Nothing), New Global.System.Linq.Expressions.Expression() {Global.System.Linq.Expressions.Expression.Call(Global.System.Linq.Expressions.Expression.Field(Global.System.Linq.Expressions.Expression.Constant(Me,Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true)), Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true).GetField("FirstNumber",Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance)), GetType(Integer).GetMethod("ToString",Global.System.Reflection.BindingFlags.Public Or Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance,Nothing,New Global.System.Type() {},Nothing), New Global.System.Linq.Expressions.Expression(-1) {}), Global.System.Linq.Expressions.Expression.Constant(" is divisible by ",GetType(String)), Global.System.Linq.Expressions.Expression.Call(Global.System.Linq.Expressions.Expression.Field(Global.System.Linq.Expressions.Expression.Constant(Me,Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true)), Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true).GetField("SecondNumber",Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance)), GetType(Integer).GetMethod("ToString",Global.System.Reflection.BindingFlags.Public Or Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance,Nothing,New Global.System.Type() {},Nothing), New Global.System.Linq.Expressions.Expression(-1) {}), Global.System.Linq.Expressions.Expression.Constant(".",GetType(String))}), New Global.System.Linq.Expressions.ParameterExpression(-1) {})
            Return MyBase.RewriteExpressionTree(exprTreeRoot)
        End Function

        ''' <summary>
        ''' The period is a Char joined to a String, so 10 and 5 give the text 10 is divisible by 5.
        ''' with the period at the end. Integer ToString follows the current culture's number
        ''' format.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerHiddenAttribute()>  _
        Public Function __Expr3Get() As String
            Return (Me.FirstNumber.ToString + (" is divisible by " + (Me.SecondNumber.ToString + "."c)))
        End Function

        Public Function ValueType___Expr3Get() As String
            Me.GetValueTypeValues()
            Return Me.__Expr3Get
        End Function

        ''' <summary>
        ''' Tree for id 4, identical to the tree for id 3 except for the literal text.
        ''' </summary>
        Friend Function __Expr4GetTree() As Global.System.Linq.Expressions.Expression
            Dim exprTreeRoot As Global.System.Linq.Expressions.Expression(Of Global.System.Func(Of String)) = Global.System.Linq.Expressions.Expression.Lambda(Of Global.System.Func(Of String))(Global.System.Linq.Expressions.Expression.Call(Nothing, GetType(String).GetMethod("Concat",Global.System.Reflection.BindingFlags.Public Or Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Static,Nothing,New Global.System.Type() {GetType(String),GetType(String),GetType(String),GetType(String)},Nothing), New Global.System.Linq.Expressions.Expression() {Global.System.Linq.Expressions.Expression.Call(Global.System.Linq.Expressions.Expression.Field(Global.System.Linq.Expressions.Expression.Constant(Me,Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true)), Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true).GetField("FirstNumber",Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance)), GetType(Integer).GetMethod("ToString",Global.System.Reflection.BindingFlags.Public Or Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance,Nothing,New Global.System.Type() {},Nothing), New Global.System.Linq.Expressions.Expression(-1) {}), Global.System.Linq.Expressions.Expression.Constant(" is NOT divisible by ",GetType(String)), Global.System.Linq.Expressions.Expression.Call(Global.System.Linq.Expressions.Expression.Field(Global.System.Linq.Expressions.Expression.Constant(Me,Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true)), Global.System.Type.GetType("Namespace_e89f.IfActivity_Expressions+IfActivity_Expressions_TypedDataContext2_ForReadOnly", true).GetField("SecondNumber",Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance)), GetType(Integer).GetMethod("ToString",Global.System.Reflection.BindingFlags.Public Or Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance,Nothing,New Global.System.Type() {},Nothing), New Global.System.Linq.Expressions.Expression(-1) {}), Global.System.Linq.Expressions.Expression.Constant(".",GetType(String))}), New Global.System.Linq.Expressions.ParameterExpression(-1) {})
            Return MyBase.RewriteExpressionTree(exprTreeRoot)
        End Function

        ''' <summary>
        ''' For 7 and 2 this gives 7 is NOT divisible by 2. It does not check divisibility itself;
        ''' which of ids 3 and 4 is evaluated is left to the caller.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerHiddenAttribute()>  _
        Public Function __Expr4Get() As String
            Return (Me.FirstNumber.ToString + (" is NOT divisible by " + (Me.SecondNumber.ToString + "."c)))
        End Function

        Public Function ValueType___Expr4Get() As String
            Me.GetValueTypeValues()
            Return Me.__Expr4Get
        End Function

        ''' <summary>
        ''' Loads the variables exactly as TypedDataContext2 does, at offset and offset plus 1.
        ''' </summary>
        Protected Overrides Sub GetValueTypeValues()
            Me.FirstNumber = CType(MyBase.GetVariableValue(0 + Me.locationsOffset),Integer)
            Me.SecondNumber = CType(MyBase.GetVariableValue(1 + Me.locationsOffset),Integer)
            MyBase.GetValueTypeValues()
        End Sub

        ''' <summary>
        ''' Same checks as TypedDataContext2.Validate, but ending in the read-only chain. Since
        ''' CanExecuteExpression calls this for ids 2 to 4, this call sets this class's expected
        ''' count to 2 before the read-only contexts compute their offsets.
        ''' </summary>
        Public Shared Shadows Function Validate(ByVal locationReferences As Global.System.Collections.Generic.IList(Of Global.System.Activities.LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
            If (validateLocationCount AndAlso (locationReferences.Count < 2)) Then
                Return false
            Else
                If validateLocationCount Then
                    offset = (locationReferences.Count - 2)
                End If
                expectedLocationsCount = 2
                If (locationReferences((offset + 0)).Name <> "FirstNumber") OrElse (locationReferences((offset + 0)).Type IsNot GetType(Integer)) Then
                    Return false
                ElseIf (locationReferences((offset + 1)).Name <> "SecondNumber") OrElse (locationReferences((offset + 1)).Type IsNot GetType(Integer)) Then
                    Return false
                Else
                    Return IfActivity_Expressions.IfActivity_Expressions_TypedDataContext1_ForReadOnly.Validate(locationReferences, false, offset)
                End If
            End If
        End Function
    End Class
End Class
