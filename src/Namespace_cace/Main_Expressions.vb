' Evaluates three fixed workflow expressions for a root activity, giving them ids 0, 1 and 2, and
' runs each one through a typed data context that reads workflow variables from a list of
' locations. CanExecuteExpression matches an expression by its exact text and result type to an
' id. It then validates that the trailing location references have the expected names and types,
' and this records each context level's expected location count. InvokeExpression and
' GetExpressionTreeForExpression dispatch on that id. The data contexts form two parallel
' inheritance chains, levels 0 to 5, and each level adds variables at fixed slots counted from an
' offset taken from the end of the location list. Contexts built for an activity context are
' cached in two slots: slot 0 holds the level 3 context, and slot 1 holds the level 5 context that
' ids 1 and 2 share.
Imports System.Activities
Imports System.Activities.Expressions
Imports System.Activities.Statements
Imports System.Activities.Validation
Imports System.Activities.XamlIntegration
Imports System.CodeDom.Compiler
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Linq.Expressions


''' <summary>
''' Implements ICompiledExpressionRoot so expressions can be looked up by text and then evaluated by
''' id. It holds the root activity and the data context activities, which are resolved lazily from
''' that root.
''' </summary>
Public Class Main_Expressions
    Implements ICompiledExpressionRoot

    ''' <summary>
    ''' Requires a non-null root activity, because every data context lookup below passes it on as
    ''' the compiled root.
    ''' </summary>
    Public Sub New(rootActivity As Activity)


        If rootActivity Is Nothing Then

            Throw New ArgumentNullException("rootActivity")

        End If
        Me.rootActivity = rootActivity

    End Sub

    ''' <summary>
    ''' Reports VB as the language for every expression held in this root.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsable(EditorBrowsableState.Never), Browsable(False)>
    Public Function GetLanguage() As String Implements ICompiledExpressionRoot.GetLanguage

        Return "VB"

    End Function

    ''' <summary>
    ''' Evaluates an expression by id, using a data context cached for the given activity context.
    ''' Ids outside 0 to 2 drop through every branch and return Nothing.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsable(EditorBrowsableState.Never), Browsable(False)>
    Public Function InvokeExpression(expressionId As Integer, locations As IList(Of LocationReference), activityContext As ActivityContext) As Object Implements ICompiledExpressionRoot.InvokeExpression

        ' The data context activities are resolved from the root on the first call and reused on
        ' later calls, so the lookup runs at most once per instance unless it returns Nothing.
        If Me.dataContextActivities Is Nothing Then

            Me.dataContextActivities = Main_Expressions_TypedDataContext0_ForReadOnly.GetDataContextActivitiesHelper(Me.rootActivity, Me.forImplementation)

        End If

        ' Id 0 reads a worksheet through the Excel variable, so it needs only the level 3 context,
        ' which declares slots 0 and 1.
        If expressionId = 0 Then

            ' The count of 2 matches the two cache slots used in this method: slot 0 for the level
            ' 3 context and slot 1 for the level 5 context.
            Dim cachedCompiledDataContext As CompiledDataContext() = Main_Expressions_TypedDataContext3_ForReadOnly.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)

            ' The context is built the first time it is used in this activity context and reused
            ' after that. Passing True makes the most derived constructor compute the locations
            ' offset from the end of the list.
            If cachedCompiledDataContext(0) Is Nothing Then

                cachedCompiledDataContext(0) = New Main_Expressions_TypedDataContext3_ForReadOnly(locations, activityContext, True)

            End If

            ' ValueType___Expr0Get first refreshes any value-type fields from their locations,
            ' then calls Sheet on the Excel handle.
            Return CType(cachedCompiledDataContext(0), Main_Expressions_TypedDataContext3_ForReadOnly).ValueType___Expr0Get()

        Else
            ' Ids 1 and 2 both read CurrentRow, which first appears at level 4, so both use the
            ' level 5 context.
            If expressionId = 1 Then

                Dim cachedCompiledDataContext As CompiledDataContext() = Main_Expressions_TypedDataContext5_ForReadOnly.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)

                ' Slot 1 is shared with id 2, so whichever of the two runs first in an activity
                ' context creates the context, and the other reuses it.
                If cachedCompiledDataContext(1) Is Nothing Then

                    cachedCompiledDataContext(1) = New Main_Expressions_TypedDataContext5_ForReadOnly(locations, activityContext, True)

                End If

                Return CType(cachedCompiledDataContext(1), Main_Expressions_TypedDataContext5_ForReadOnly).ValueType___Expr1Get()

            Else
                If expressionId = 2 Then

                    Dim cachedCompiledDataContext As CompiledDataContext() = Main_Expressions_TypedDataContext5_ForReadOnly.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)

                    ' Same slot and same context type as id 1, so the cast below holds no matter
                    ' which id filled the slot.
                    If cachedCompiledDataContext(1) Is Nothing Then

                        cachedCompiledDataContext(1) = New Main_Expressions_TypedDataContext5_ForReadOnly(locations, activityContext, True)

                    End If

                    ' Returns a fixed folder path, followed by the InsuredNames field of the
                    ' current row and a .pdf extension.
                    Return CType(cachedCompiledDataContext(1), Main_Expressions_TypedDataContext5_ForReadOnly).ValueType___Expr2Get()

                End If
            End If
        End If

        ' Reached for any id other than 0, 1 or 2, including the -1 that a failed
        ' CanExecuteExpression sets; the result is Nothing rather than an exception.
        Return Nothing

    End Function

    ''' <summary>
    ''' Evaluates an expression by id against concrete locations. Unlike the overload above, it
    ''' builds a fresh context on every call, with no activity context and no cache.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Public Function InvokeExpression(expressionId As Integer, locations As IList(Of Location)) As Object Implements ICompiledExpressionRoot.InvokeExpression

        If expressionId = 0 Then

            ' True still computes the offset, so this expression's variables must be the last
            ' entries in the list. For example, 3 locations with an expected count of 2 give
            ' offset 1, which puts Excel at location 2.
            Return (New Main_Expressions_TypedDataContext3_ForReadOnly(locations, True)).ValueType___Expr0Get()

        Else
            If expressionId = 1 Then

                Return (New Main_Expressions_TypedDataContext5_ForReadOnly(locations, True)).ValueType___Expr1Get()

            Else
                If expressionId = 2 Then

                    Return (New Main_Expressions_TypedDataContext5_ForReadOnly(locations, True)).ValueType___Expr2Get()

                End If
            End If
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Matches an expression only when it is used as a value rather than a reference, its requested
    ''' type is exact and its text is identical. It then validates the location references, and on
    ''' success it sets expressionId for the invoke and tree methods.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsable(EditorBrowsableState.Never), Browsable(False)>
    Public Function CanExecuteExpression(type As Type, expressionText As String, isReference As Boolean, locations As IList(Of LocationReference), ByRef expressionId As Integer) As Boolean Implements ICompiledExpressionRoot.CanExecuteExpression

        ' The text must match character for character, with VB's doubled quotes standing for the
        ' quotes in the expression; any change in spacing or quoting sends the call on to -1.
        ' AndAlso runs Validate only after the cheaper checks pass, and Validate with True stores
        ' the level 3 expected count of 2, which the constructors read later.
        If Not isReference AndAlso type Is GetType(UiPath.Excel.IReadRangeRef) AndAlso (expressionText = "Excel.Sheet(""Sheet1"")") AndAlso Main_Expressions_TypedDataContext3_ForReadOnly.Validate(locations, True, 0) Then

            expressionId = 0

            Return True

        Else
            ' Ids 1 and 2 both ask for String, so only the text comparison tells them apart; both
            ' validate against the full five-slot layout.
            If Not isReference AndAlso type Is GetType(String) AndAlso (expressionText = "CurrentRow.ByField(""InsuredNames"")+""  """) AndAlso Main_Expressions_TypedDataContext5_ForReadOnly.Validate(locations, True, 0) Then

                expressionId = 1

                Return True

            Else
                ' The whole folder path is part of the matched text, so the text must contain
                ' exactly this path for id 2 to be chosen.
                If Not isReference AndAlso type Is GetType(String) AndAlso (expressionText = """C:\Users\user\Documents\UiPath\Google pdf automation\mydata\pdf reports\""+CurrentRow.ByField(""InsuredNames"")+"".pdf""") AndAlso Main_Expressions_TypedDataContext5_ForReadOnly.Validate(locations, True, 0) Then

                    expressionId = 2

                    Return True

                End If
            End If
        End If

        ' -1 marks "no match"; every invoke method returns Nothing for it.
        expressionId = -1

        Return False

    End Function

    ''' <summary>
    ''' Returns a new, empty list for every id, known or not.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Public Function GetRequiredLocations(expressionId As Integer) As IList(Of String) Implements ICompiledExpressionRoot.GetRequiredLocations

        Return New List(Of String)

    End Function

    ''' <summary>
    ''' Builds a LINQ expression tree for an id from location references alone, without any runtime
    ''' values. Unknown ids return Nothing.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Public Function GetExpressionTreeForExpression(expressionId As Integer, locationReferences As IList(Of LocationReference)) As Expression Implements ICompiledExpressionRoot.GetExpressionTreeForExpression

        If expressionId = 0 Then

            ' The reference-only constructor never sets the offset, so the offset fields keep
            ' their default of 0.
            Return (New Main_Expressions_TypedDataContext3_ForReadOnly(locationReferences)).__Expr0GetTree()

        Else
            If expressionId = 1 Then

                Return (New Main_Expressions_TypedDataContext5_ForReadOnly(locationReferences)).__Expr1GetTree()

            Else
                If expressionId = 2 Then

                    Return (New Main_Expressions_TypedDataContext5_ForReadOnly(locationReferences)).__Expr2GetTree()

                End If
            End If
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Root of the chain that has setters. It declares no variables and supplies the offset field,
    ''' the static expected count and the cache helpers, which derived levels reuse or shadow.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext0
        Inherits CompiledDataContext

        ''' <summary>
        ''' Index of this level's first slot in the location list. Each level keeps its own private
        ''' copy, and the SetLocationsOffset chain keeps the copies equal.
        ''' </summary>
        Private locationsOffset As Integer
        ''' <summary>
        ''' Shared by all instances and written only by Validate. The constructors read it, so if
        ''' Validate has not yet run for this class, the count is 0 and the offset becomes the full
        ''' list count.
        ''' </summary>
        Private Shared expectedLocationsCount As Integer

        ''' <summary>
        ''' The offset is locations.Count minus the expected count, which places this chain's
        ''' variables at the end of the list. Derived levels pass False here, so only the most
        ''' derived level computes it.
        ''' </summary>
        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext0.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext0.expectedLocationsCount)

            End If

        End Sub

        ''' <summary>
        ''' Used only for building expression trees; no offset is computed, so slots are counted
        ''' from 0.
        ''' </summary>
        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        ''' <summary>
        ''' Wrapper over CompiledDataContext.GetDataContextActivities, which takes the compiled root
        ''' and the implementation flag.
        ''' </summary>
        Friend Shared Function GetDataContextActivitiesHelper(compiledRoot As Activity, forImplementation As Boolean) As Object

            Return CompiledDataContext.GetDataContextActivities(compiledRoot, forImplementation)

        End Function

        ''' <summary>
        ''' Wrapper that returns the CompiledDataContext array for an activity context; the root
        ''' class indexes this array by slot.
        ''' </summary>
        Friend Shared Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        ''' <summary>
        ''' Overridable so that each derived level can store the value in its own private field
        ''' before passing it down.
        ''' </summary>
        Public Overridable Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

        End Sub

        ''' <summary>
        ''' Base of the Validate chain. It declares no locations, so after the count check it only
        ''' records an expected count of 0 and accepts.
        ''' </summary>
        Public Shared Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 0) Then

                Return False

            End If

            Main_Expressions_TypedDataContext0.expectedLocationsCount = 0

            Return True

        End Function

    End Class

    ''' <summary>
    ''' Read-only counterpart of level 0. The root class resolves data context activities through
    ''' this class, and all its invoke and tree paths use the ForReadOnly chain.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext0_ForReadOnly
        Inherits CompiledDataContext

        ''' <summary>
        ''' Private per-level copy of the offset; set only through SetLocationsOffset.
        ''' </summary>
        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer

        ''' <summary>
        ''' Same offset rule as level 0: the list count minus the count that Validate recorded for
        ''' this class.
        ''' </summary>
        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext0_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext0_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        ''' <summary>
        ''' Called from InvokeExpression the first time, to resolve and keep the data context
        ''' activities for the root.
        ''' </summary>
        Friend Shared Function GetDataContextActivitiesHelper(compiledRoot As Activity, forImplementation As Boolean) As Object

            Return CompiledDataContext.GetDataContextActivities(compiledRoot, forImplementation)

        End Function

        Friend Shared Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        Public Overridable Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

        End Sub

        ''' <summary>
        ''' End of the read-only Validate chain: it records 0 and accepts, so the checks that can
        ''' fail all happen at higher levels.
        ''' </summary>
        Public Shared Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 0) Then

                Return False

            End If

            Main_Expressions_TypedDataContext0_ForReadOnly.expectedLocationsCount = 0

            Return True

        End Function

    End Class

    ''' <summary>
    ''' Adds no variables. Its Validate records 0 and delegates to level 0, so slot numbers above it
    ''' are unchanged.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext1
        Inherits Main_Expressions_TypedDataContext0

        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer

        ''' <summary>
        ''' Passes False to the base so that the base does not compute an offset from its own,
        ''' smaller expected count; this level computes the offset instead when asked.
        ''' </summary>
        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext1.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext1.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        Friend Shared Overloads Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        ''' <summary>
        ''' Stores the offset locally, then forwards it, so every level's private copy ends up
        ''' holding the same value.
        ''' </summary>
        Public Overrides Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

            MyBase.SetLocationsOffset(Me.locationsOffset)

        End Sub

        ''' <summary>
        ''' Shadows rather than overrides because shared methods cannot be overridden; each caller
        ''' picks the level by naming its class.
        ''' </summary>
        Public Shared Shadows Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 0) Then

                Return False

            End If

            Main_Expressions_TypedDataContext1.expectedLocationsCount = 0

            Return Main_Expressions_TypedDataContext0.Validate(locationReferences, False, offset)

        End Function

    End Class

    ''' <summary>
    ''' Read-only counterpart of level 1; like level 1, it adds no variables.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext1_ForReadOnly
        Inherits Main_Expressions_TypedDataContext0_ForReadOnly

        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer

        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            ' Passes False so that only the level actually being built computes the offset.
            MyBase.New(locations, activityContext, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext1_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext1_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        Friend Shared Overloads Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        Public Overrides Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

            MyBase.SetLocationsOffset(Me.locationsOffset)

        End Sub

        Public Shared Shadows Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 0) Then

                Return False

            End If

            Main_Expressions_TypedDataContext1_ForReadOnly.expectedLocationsCount = 0

            Return Main_Expressions_TypedDataContext0_ForReadOnly.Validate(locationReferences, False, offset)

        End Function

    End Class

    ''' <summary>
    ''' Adds the ExcelProcessScopeTag variable at slot 0, relative to the offset.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext2
        Inherits Main_Expressions_TypedDataContext1

        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer

        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext2.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext2.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        ''' <summary>
        ''' Reads and writes the location at offset + 0. For example, a level 5 context built over 6
        ''' locations has offset 1, so this property uses location 1.
        ''' </summary>
        Protected Property ExcelProcessScopeTag() As UiPath.Excel.IExcelProcess

            Get

                Return CType(MyBase.GetVariableValue(0 + Me.locationsOffset), UiPath.Excel.IExcelProcess)

            End Get
            Set(value As UiPath.Excel.IExcelProcess)

                MyBase.SetVariableValue(0 + Me.locationsOffset, value)

            End Set
        End Property

        Friend Shared Overloads Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        Public Overrides Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

            MyBase.SetLocationsOffset(Me.locationsOffset)

        End Sub

        ''' <summary>
        ''' With validateLocationCount True, this level needs at least 1 reference and treats the
        ''' last one as its slot. When a higher level calls it, the offset passed in is kept.
        ''' </summary>
        Public Shared Shadows Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 1) Then

                Return False

            End If

            If validateLocationCount Then

                ' Example: 3 references give offset 2, so slot 0 is reference 2.
                offset = (locationReferences.Count - 1)

            End If

            Main_Expressions_TypedDataContext2.expectedLocationsCount = 1

            ' Both the name and the exact type must match; because IsNot compares type identity, a
            ' variable of another type fails.
            If (locationReferences(offset + 0).Name <> "ExcelProcessScopeTag") OrElse (locationReferences(offset + 0).Type IsNot GetType(UiPath.Excel.IExcelProcess)) Then

                Return False

            End If

            ' Delegates with False so that lower levels reuse this offset instead of recomputing
            ' it.
            Return Main_Expressions_TypedDataContext1.Validate(locationReferences, False, offset)

        End Function

    End Class

    ''' <summary>
    ''' Read-only counterpart of level 2, with a get-only ExcelProcessScopeTag over the same slot.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext2_ForReadOnly
        Inherits Main_Expressions_TypedDataContext1_ForReadOnly

        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer

        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext2_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext2_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        ''' <summary>
        ''' Get-only view of slot 0. No setter exists in this chain, so these contexts never write
        ''' the variable.
        ''' </summary>
        Protected ReadOnly Property ExcelProcessScopeTag() As UiPath.Excel.IExcelProcess

            Get

                Return CType(MyBase.GetVariableValue(0 + Me.locationsOffset), UiPath.Excel.IExcelProcess)
            End Get
        End Property

        Friend Shared Overloads Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        Public Overrides Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

            MyBase.SetLocationsOffset(Me.locationsOffset)

        End Sub

        ''' <summary>
        ''' Same slot check as level 2, but it walks down the read-only chain.
        ''' </summary>
        Public Shared Shadows Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 1) Then

                Return False

            End If

            If validateLocationCount Then

                offset = (locationReferences.Count - 1)

            End If

            Main_Expressions_TypedDataContext2_ForReadOnly.expectedLocationsCount = 1

            If (locationReferences(offset + 0).Name <> "ExcelProcessScopeTag") OrElse (locationReferences(offset + 0).Type IsNot GetType(UiPath.Excel.IExcelProcess)) Then

                Return False

            End If

            Return Main_Expressions_TypedDataContext1_ForReadOnly.Validate(locationReferences, False, offset)

        End Function

    End Class

    ''' <summary>
    ''' Adds Excel, the workbook handle, at slot 1, after ExcelProcessScopeTag.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext3
        Inherits Main_Expressions_TypedDataContext2

        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer

        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext3.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext3.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        ''' <summary>
        ''' Reads and writes the location at offset + 1.
        ''' </summary>
        Protected Property Excel() As UiPath.Excel.IWorkbookQuickHandle

            Get

                Return CType(MyBase.GetVariableValue(1 + Me.locationsOffset), UiPath.Excel.IWorkbookQuickHandle)

            End Get
            Set(value As UiPath.Excel.IWorkbookQuickHandle)

                MyBase.SetVariableValue(1 + Me.locationsOffset, value)

            End Set
        End Property

        Friend Shared Overloads Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        Public Overrides Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

            MyBase.SetLocationsOffset(Me.locationsOffset)

        End Sub

        ''' <summary>
        ''' Needs at least 2 references: slot 0 (ExcelProcessScopeTag) is checked by level 2 and
        ''' slot 1 (Excel) is checked here.
        ''' </summary>
        Public Shared Shadows Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 2) Then

                Return False

            End If

            If validateLocationCount Then

                ' Example: 5 references give offset 3, so Excel is reference 4 and
                ' ExcelProcessScopeTag is reference 3.
                offset = (locationReferences.Count - 2)

            End If

            Main_Expressions_TypedDataContext3.expectedLocationsCount = 2

            If (locationReferences(offset + 1).Name <> "Excel") OrElse (locationReferences(offset + 1).Type IsNot GetType(UiPath.Excel.IWorkbookQuickHandle)) Then

                Return False

            End If

            Return Main_Expressions_TypedDataContext2.Validate(locationReferences, False, offset)

        End Function

    End Class

    ''' <summary>
    ''' Context for id 0. CanExecuteExpression validates with it, InvokeExpression caches it in slot
    ''' 0, and it evaluates Sheet on the Excel handle.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext3_ForReadOnly
        Inherits Main_Expressions_TypedDataContext2_ForReadOnly

        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer

        ''' <summary>
        ''' Built with True for id 0; with 2 locations and the recorded count of 2, the offset is 0.
        ''' </summary>
        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext3_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext3_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        ''' <summary>
        ''' Get-only read of slot 1, used by both the compiled body and the expression tree for id
        ''' 0.
        ''' </summary>
        Protected ReadOnly Property Excel() As UiPath.Excel.IWorkbookQuickHandle

            Get

                Return CType(MyBase.GetVariableValue(1 + Me.locationsOffset), UiPath.Excel.IWorkbookQuickHandle)
            End Get
        End Property

        Friend Shared Overloads Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        Public Overrides Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

            MyBase.SetLocationsOffset(Me.locationsOffset)

        End Sub

        ''' <summary>
        ''' Builds the same call as a LINQ lambda and passes it to the base RewriteExpressionTree to
        ''' be adapted to the location references.
        ''' </summary>
        Friend Function __Expr0GetTree() As Expression

            Dim expressionTree As Expression(Of Func(Of UiPath.Excel.IReadRangeRef)) = Function() Excel.Sheet("Sheet1")

            Return MyBase.RewriteExpressionTree(expressionTree)

        End Function

        ''' <summary>
        ''' DebuggerHidden keeps the debugger from stepping into or breaking inside this body.
        ''' </summary>
        <DebuggerHidden>
        Public Function __Expr0Get() As UiPath.Excel.IReadRangeRef

            ' If the Excel location holds Nothing, this call throws a NullReferenceException.
            Return Excel.Sheet("Sheet1")

        End Function

        ''' <summary>
        ''' Calls GetValueTypeValues first so that any value-type fields are current; level 3
        ''' declares none of its own.
        ''' </summary>
        Public Function ValueType___Expr0Get() As UiPath.Excel.IReadRangeRef

            Me.GetValueTypeValues()

            Return Me.__Expr0Get()

        End Function

        ''' <summary>
        ''' Called by CanExecuteExpression for id 0. It stores the count of 2 that this class's
        ''' constructors read, then checks slot 1 here and slot 0 through level 2.
        ''' </summary>
        Public Shared Shadows Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 2) Then

                Return False

            End If

            If validateLocationCount Then

                offset = (locationReferences.Count - 2)

            End If

            ' Must be set before the invoke constructors run, because they subtract this count
            ' from the list size.
            Main_Expressions_TypedDataContext3_ForReadOnly.expectedLocationsCount = 2

            If (locationReferences(offset + 1).Name <> "Excel") OrElse (locationReferences(offset + 1).Type IsNot GetType(UiPath.Excel.IWorkbookQuickHandle)) Then

                Return False

            End If

            Return Main_Expressions_TypedDataContext2_ForReadOnly.Validate(locationReferences, False, offset)

        End Function

    End Class

    ''' <summary>
    ''' Adds CurrentRow at slot 2 and CurrentIndex at slot 3. CurrentIndex is an Integer held in a
    ''' field, and the value-type hooks synchronize it instead of a property.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext4
        Inherits Main_Expressions_TypedDataContext3

        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer
        ''' <summary>
        ''' Value-type copy of the CurrentIndex location. GetValueTypeValues fills it, and
        ''' SetValueTypeValues writes it back.
        ''' </summary>
        Protected CurrentIndex As Integer

        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext4.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext4.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        ''' <summary>
        ''' Reads and writes the location at offset + 2.
        ''' </summary>
        Protected Property CurrentRow() As UiPath.Excel.CurrentRowQuickHandle

            Get

                Return CType(MyBase.GetVariableValue(2 + Me.locationsOffset), UiPath.Excel.CurrentRowQuickHandle)

            End Get
            Set(value As UiPath.Excel.CurrentRowQuickHandle)

                MyBase.SetVariableValue(2 + Me.locationsOffset, value)

            End Set
        End Property

        Friend Shared Overloads Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        Public Overrides Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

            MyBase.SetLocationsOffset(Me.locationsOffset)

        End Sub

        ''' <summary>
        ''' Copies slot 3 into the field, then lets lower levels copy theirs. CInt turns Nothing
        ''' into 0.
        ''' </summary>
        Protected Overrides Sub GetValueTypeValues()

            Me.CurrentIndex = CInt(MyBase.GetVariableValue(3 + Me.locationsOffset))

            MyBase.GetValueTypeValues()

        End Sub

        ''' <summary>
        ''' Writes the field back to slot 3, so a change to CurrentIndex reaches the workflow
        ''' variable, then defers to lower levels.
        ''' </summary>
        Protected Overrides Sub SetValueTypeValues()

            MyBase.SetVariableValue(3 + Me.locationsOffset, Me.CurrentIndex)

            MyBase.SetValueTypeValues()

        End Sub

        ''' <summary>
        ''' Needs 4 references. This level checks slots 2 and 3 and delegates the two below them.
        ''' </summary>
        Public Shared Shadows Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 4) Then

                Return False

            End If

            If validateLocationCount Then

                ' Example: 4 references give offset 0, which places tag, Excel, CurrentRow and
                ' CurrentIndex at references 0, 1, 2 and 3.
                offset = (locationReferences.Count - 4)

            End If

            Main_Expressions_TypedDataContext4.expectedLocationsCount = 4

            If (locationReferences(offset + 2).Name <> "CurrentRow") OrElse (locationReferences(offset + 2).Type IsNot GetType(UiPath.Excel.CurrentRowQuickHandle)) Then

                Return False

            End If

            ' CurrentIndex must be declared exactly as Integer, which matches the CInt conversion
            ' in GetValueTypeValues.
            If (locationReferences(offset + 3).Name <> "CurrentIndex") OrElse (locationReferences(offset + 3).Type IsNot GetType(Integer)) Then

                Return False

            End If

            Return Main_Expressions_TypedDataContext3.Validate(locationReferences, False, offset)

        End Function

    End Class

    ''' <summary>
    ''' Read-only counterpart of level 4. Only the read hook is overridden, so this chain never
    ''' writes CurrentIndex back.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext4_ForReadOnly
        Inherits Main_Expressions_TypedDataContext3_ForReadOnly

        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer
        Protected CurrentIndex As Integer

        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext4_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext4_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        ''' <summary>
        ''' Get-only read of slot 2, which the id 1 and id 2 bodies use.
        ''' </summary>
        Protected ReadOnly Property CurrentRow() As UiPath.Excel.CurrentRowQuickHandle

            Get

                Return CType(MyBase.GetVariableValue(2 + Me.locationsOffset), UiPath.Excel.CurrentRowQuickHandle)
            End Get
        End Property

        Friend Shared Overloads Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        Public Overrides Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

            MyBase.SetLocationsOffset(Me.locationsOffset)

        End Sub

        ''' <summary>
        ''' Copies CurrentIndex from slot 3 before delegating, so the field reflects the variable at
        ''' evaluation time.
        ''' </summary>
        Protected Overloads Overrides Sub GetValueTypeValues()

            Me.CurrentIndex = CInt(MyBase.GetVariableValue(3 + Me.locationsOffset))

            MyBase.GetValueTypeValues()

        End Sub

        ''' <summary>
        ''' Same two slot checks as level 4, on the read-only chain; it ends in the level 3
        ''' read-only check of Excel.
        ''' </summary>
        Public Shared Shadows Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 4) Then

                Return False

            End If

            If validateLocationCount Then

                offset = (locationReferences.Count - 4)

            End If

            Main_Expressions_TypedDataContext4_ForReadOnly.expectedLocationsCount = 4

            If (locationReferences(offset + 2).Name <> "CurrentRow") OrElse (locationReferences(offset + 2).Type IsNot GetType(UiPath.Excel.CurrentRowQuickHandle)) Then

                Return False

            End If

            If (locationReferences(offset + 3).Name <> "CurrentIndex") OrElse (locationReferences(offset + 3).Type IsNot GetType(Integer)) Then

                Return False

            End If

            Return Main_Expressions_TypedDataContext3_ForReadOnly.Validate(locationReferences, False, offset)

        End Function

    End Class

    ''' <summary>
    ''' Adds WSSessionData, an untyped Object variable, at slot 4, which completes the five-slot
    ''' layout.
    ''' </summary>
    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Class Main_Expressions_TypedDataContext5
        Inherits Main_Expressions_TypedDataContext4

        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer

        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext5.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext5.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        ''' <summary>
        ''' No cast is needed because the variable is declared as Object.
        ''' </summary>
        Protected Property WSSessionData() As Object

            Get

                Return MyBase.GetVariableValue(4 + Me.locationsOffset)

            End Get
            Set(value As Object)

                MyBase.SetVariableValue(4 + Me.locationsOffset, value)

            End Set
        End Property

        Friend Shared Overloads Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        Public Overrides Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

            MyBase.SetLocationsOffset(Me.locationsOffset)

        End Sub

        ''' <summary>
        ''' The type must be exactly Object, so a variable declared with any narrower type is
        ''' rejected.
        ''' </summary>
        Public Shared Shadows Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 5) Then

                Return False

            End If

            If validateLocationCount Then

                ' Example: 7 references give offset 2, so tag, Excel, CurrentRow, CurrentIndex and
                ' WSSessionData are references 2 through 6.
                offset = (locationReferences.Count - 5)

            End If

            Main_Expressions_TypedDataContext5.expectedLocationsCount = 5

            If (locationReferences(offset + 4).Name <> "WSSessionData") OrElse (locationReferences(offset + 4).Type IsNot GetType(Object)) Then

                Return False

            End If

            Return Main_Expressions_TypedDataContext4.Validate(locationReferences, False, offset)

        End Function

    End Class

    <GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), EditorBrowsableAttribute(EditorBrowsableState.Never), Browsable(False)>
    Private Partial Class Main_Expressions_TypedDataContext5_ForReadOnly
        Inherits Main_Expressions_TypedDataContext4_ForReadOnly

        ''' <summary>
        ''' Context for ids 1 and 2. It is validated and cached in slot 1 by the root class, and
        ''' both expression bodies read CurrentRow through it.
        ''' </summary>
        Private locationsOffset As Integer
        Private Shared expectedLocationsCount As Integer

        ''' <summary>
        ''' Built with True by InvokeExpression. With 7 locations and the recorded count of 5, the
        ''' offset is 2, and the SetLocationsOffset chain passes it to every lower level.
        ''' </summary>
        Public Sub New(locations As IList(Of LocationReference), activityContext As ActivityContext, computelocationsOffset As Boolean)


            MyBase.New(locations, activityContext, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext5_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locations As IList(Of Location), computelocationsOffset As Boolean)


            MyBase.New(locations, False)

            If computelocationsOffset Then

                Me.SetLocationsOffset(locations.Count - Main_Expressions_TypedDataContext5_ForReadOnly.expectedLocationsCount)

            End If

        End Sub

        Public Sub New(locationReferences As IList(Of LocationReference))


            MyBase.New(locationReferences)

        End Sub

        ''' <summary>
        ''' Get-only read of slot 4; neither expression body here reads it.
        ''' </summary>
        Protected ReadOnly Property WSSessionData() As Object

            Get

                Return MyBase.GetVariableValue(4 + Me.locationsOffset)
            End Get
        End Property

        Friend Shared Overloads Function GetCompiledDataContextCacheHelper(dataContextActivities As Object, activityContext As ActivityContext, compiledRoot As Activity, forImplementation As Boolean, compiledDataContextCount As Integer) As CompiledDataContext()

            Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)

        End Function

        Public Overrides Sub SetLocationsOffset(locationsOffsetValue As Integer)

            locationsOffset = locationsOffsetValue

            MyBase.SetLocationsOffset(Me.locationsOffset)

        End Sub

        ''' <summary>
        ''' Appends two spaces to the InsuredNames field of the current row; for a text value ABC,
        ''' the result is ABC followed by two spaces.
        ''' </summary>
        <DebuggerHidden>
        Public Function __Expr1Get() As String

            ' A CurrentRow location that holds Nothing makes this call throw a
            ' NullReferenceException.
            Return CStr(CurrentRow.ByField("InsuredNames") + "  ")

        End Function

        ''' <summary>
        ''' Calls the base GetValueTypeValues directly, so CurrentIndex is refreshed from slot 3
        ''' even though this expression does not read it.
        ''' </summary>
        Public Function ValueType___Expr1Get() As String

            MyBase.GetValueTypeValues()

            Return Me.__Expr1Get()

        End Function

        ''' <summary>
        ''' Builds the report file path from a fixed folder, the InsuredNames field and a .pdf
        ''' extension; a field value ABC gives a path ending in ABC.pdf.
        ''' </summary>
        <DebuggerHidden>
        Public Function __Expr2Get() As String

            Return CStr("C:\Users\user\Documents\UiPath\Google pdf automation\mydata\pdf reports\" + CurrentRow.ByField("InsuredNames") + ".pdf")

        End Function

        ''' <summary>
        ''' Refreshes value-type fields the same way as id 1 before building the path.
        ''' </summary>
        Public Function ValueType___Expr2Get() As String

            MyBase.GetValueTypeValues()

            Return Me.__Expr2Get()

        End Function

        ''' <summary>
        ''' Called by CanExecuteExpression for ids 1 and 2. It stores the count of 5 that the
        ''' constructors read and walks down to level 2, checking every slot with the same offset.
        ''' </summary>
        Public Shared Shadows Function Validate(locationReferences As IList(Of LocationReference), validateLocationCount As Boolean, offset As Integer) As Boolean

            If validateLocationCount AndAlso (locationReferences.Count < 5) Then

                Return False

            End If

            If validateLocationCount Then

                offset = (locationReferences.Count - 5)

            End If

            Main_Expressions_TypedDataContext5_ForReadOnly.expectedLocationsCount = 5

            If (locationReferences(offset + 4).Name <> "WSSessionData") OrElse (locationReferences(offset + 4).Type IsNot GetType(Object)) Then

                Return False

            End If

            Return Main_Expressions_TypedDataContext4_ForReadOnly.Validate(locationReferences, False, offset)

        End Function

    End Class

    ''' <summary>
    ''' Root supplied to the constructor and passed to every data context lookup.
    ''' </summary>
    Private rootActivity As Activity
    ''' <summary>
    ''' Nothing until the first InvokeExpression that has an activity context resolves it; kept for
    ''' later calls after that.
    ''' </summary>
    Private dataContextActivities As Object
    ''' <summary>
    ''' Set only here, so it is True in every lookup it is passed to.
    ''' </summary>
    Private forImplementation As Boolean = True

End Class
