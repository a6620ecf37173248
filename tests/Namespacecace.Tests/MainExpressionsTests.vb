Imports ClosedXML.Excel

''' <summary>
''' The runtime's expression queries, asked of Main_Expressions as the workflow runtime asks them.
''' </summary>
Public Class MainExpressionsTests

    ''' <summary>
    ''' Expression text is matched exactly, and this sheet lookup is the one expression the tests
    ''' resolve with only the first two references visible.
    ''' </summary>
    Private Const SheetText As String = "Excel.Sheet(""Sheet1"")"
    ''' <summary>
    ''' The two spaces sit inside the quoted literal, so with the row value Alice the result is
    ''' "Alice  "; adding one more space outside the quotes makes the lookup miss.
    ''' </summary>
    Private Const NameText As String = "CurrentRow.ByField(""InsuredNames"")+""  """
    Private Const PathText As String = """C:\Users\user\Documents\UiPath\Google pdf automation\mydata\pdf reports\""+CurrentRow.ByField(""InsuredNames"")+"".pdf"""
    ''' <summary>
    ''' PathText evaluated for the row value Alice: the folder prefix, then Alice, then ".pdf".
    ''' </summary>
    Private Const ReportPath As String = "C:\Users\user\Documents\UiPath\Google pdf automation\mydata\pdf reports\Alice.pdf"

    ''' <summary>
    ''' The constructor needs a non-Nothing activity, and an empty Sequence is enough to answer
    ''' every query below.
    ''' </summary>
    Private ReadOnly root As New Namespace_cace.Main_Expressions(New System.Activities.Statements.Sequence())
    Private ReadOnly workbook As New FakeWorkbook()
    ''' <summary>
    ''' references and values pair up by index; the tests rely on this order, both when declaring
    ''' them in a context and when invoking over them.
    ''' </summary>
    Private ReadOnly references As New List(Of LocationReference) From {
        New DelegateInArgument(Of IExcelProcess) With {.Name = "ExcelProcessScopeTag"},
        New DelegateInArgument(Of IWorkbookQuickHandle) With {.Name = "Excel"},
        New DelegateInArgument(Of CurrentRowQuickHandle) With {.Name = "CurrentRow"},
        New DelegateInArgument(Of Integer) With {.Name = "CurrentIndex"},
        New DelegateInArgument(Of Object) With {.Name = "WSSessionData"}}
    ''' <summary>
    ''' Only the Excel and CurrentRow slots hold values, because those are the only ones the three
    ''' expressions read.
    ''' </summary>
    Private ReadOnly values As New List(Of Location) From {
        New Location(Of IExcelProcess)(),
        New Location(Of IWorkbookQuickHandle) With {.Value = workbook},
        New Location(Of CurrentRowQuickHandle) With {.Value = RowOf("Alice")},
        New Location(Of Integer) With {.Value = 0},
        New Location(Of Object)()}

    ''' <summary>
    ''' Sheet returns the fake itself, so the sheet expression's result can be checked with
    ''' Assert.Same and the requested name can be read back.
    ''' </summary>
    Private Class FakeWorkbook
        Implements IWorkbookQuickHandle, IReadRangeRef

        Public SheetName As String

        Public Function Sheet(name As String) As IReadRangeRef Implements IWorkbookQuickHandle.Sheet
            SheetName = name
            Return Me
        End Function
    End Class

    ''' <summary>
    ''' The header goes in A1 and the name in A2, and the handle gets row 2 of A1:A2 plus the column
    ''' list, so ByField("InsuredNames") yields the name.
    ''' </summary>
    Private Shared Function RowOf(name As String) As CurrentRowQuickHandle
        Dim worksheet = New XLWorkbook().AddWorksheet("Sheet1")
        worksheet.Cell(1, 1).Value = "InsuredNames"
        worksheet.Cell(2, 1).Value = name
        Return New CurrentRowQuickHandle(New List(Of String) From {"InsuredNames"}, worksheet.Range("A1:A2").Row(2))
    End Function

    ''' <summary>
    ''' id starts at 99, so a lookup that reports success or failure without setting id fails the
    ''' assertion; in these tests a miss sets id to -1.
    ''' </summary>
    Private Function Find(type As Type, text As String, locations As IList(Of LocationReference)) As Integer
        Dim id As Integer = 99
        Dim found = root.CanExecuteExpression(type, text, False, locations, id)
        Assert.Equal(found, id >= 0)
        Return id
    End Function

    <Fact>
    Public Sub EachExpressionIsFoundForItsExactTextTypeAndVisibleLocations()
        Assert.Equal("VB", root.GetLanguage())
        ' The ids are 0 for the sheet, 1 for the name and 2 for the path.
        Assert.Equal(0, Find(GetType(IReadRangeRef), SheetText, references.Take(2).ToList()))
        Assert.Equal(1, Find(GetType(String), NameText, references))
        Assert.Equal(2, Find(GetType(String), PathText, references))
        Assert.Empty(root.GetRequiredLocations(1))
    End Sub

    <Fact>
    Public Sub NearMissesAreNotFound()
        ' These lists differ from references only in the fifth entry, by name or by type, so the
        ' whole visible set takes part in the match.
        Dim misnamed = references.Take(4).Append(New DelegateInArgument(Of Object) With {.Name = "Session"}).ToList()
        Dim narrowed = references.Take(4).Append(New DelegateInArgument(Of String) With {.Name = "WSSessionData"}).ToList()
        Assert.Equal(-1, Find(GetType(String), NameText & " ", references))
        Assert.Equal(-1, Find(GetType(Object), PathText, references))
        Assert.Equal(-1, Find(GetType(String), NameText, misnamed))
        Assert.Equal(-1, Find(GetType(String), NameText, narrowed))
        Assert.Equal(-1, Find(GetType(String), PathText, references.Take(4).ToList()))
        ' Excel alone, without ExcelProcessScopeTag before it, does not match.
        Assert.Equal(-1, Find(GetType(IReadRangeRef), SheetText, references.Skip(1).Take(1).ToList()))
        ' With True as the third argument, even the exact text and references are not accepted.
        Assert.False(root.CanExecuteExpression(GetType(String), NameText, True, references, 0))
    End Sub

    <Fact>
    Public Sub InvokeOverLocationsEvaluatesEachExpressionAtTheEndOfTheList()
        Find(GetType(IReadRangeRef), SheetText, references.Take(2).ToList())
        ' Each invoke is preceded by a Find over references that fit the list of values passed.
        Assert.Same(workbook, root.InvokeExpression(0, values.Take(2).ToList()))
        Assert.Equal("Sheet1", workbook.SheetName)
        ' An outer location before the five moves the window, not the values read.
        Dim outer = New DelegateInArgument(Of String) With {.Name = "Outer"}
        ' An extra reference in front still matches, because the expression's locations are
        ' counted from the end of the list.
        Find(GetType(String), NameText, references.Prepend(outer).ToList())
        Dim shifted = values.Prepend(New Location(Of String)()).ToList()
        Assert.Equal("Alice  ", CStr(root.InvokeExpression(1, shifted)))
        Assert.Equal(ReportPath, CStr(root.InvokeExpression(2, shifted)))
        ' No expression has id 3, so InvokeExpression returns Nothing.
        Assert.Null(root.InvokeExpression(3, values))
    End Sub

    <Fact>
    Public Sub TreesGiveTheSameValuesAsTheCompiledExpressions()
        ' The context binds each reference to the value at the same index, which the compiled
        ' trees then read.
        Dim context = New System.Activities.ActivityContext()
        For i = 0 To references.Count - 1
            context.Declare(references(i), values(i))
        Next
        Dim sheetTree = CType(root.GetExpressionTreeForExpression(0, references.Take(2).ToList()), LambdaExpression)
        Assert.Same(workbook, sheetTree.Compile().DynamicInvoke(context))
        Assert.Equal("Sheet1", workbook.SheetName)
        Dim nameTree = CType(root.GetExpressionTreeForExpression(1, references), LambdaExpression)
        Assert.Equal("Alice  ", CStr(nameTree.Compile().DynamicInvoke(context)))
        Dim pathTree = CType(root.GetExpressionTreeForExpression(2, references), LambdaExpression)
        Assert.Equal(ReportPath, CStr(pathTree.Compile().DynamicInvoke(context)))
        ' An unknown id gives no tree.
        Assert.Null(root.GetExpressionTreeForExpression(3, references))
    End Sub

    <Fact>
    Public Sub TheConstructorRejectsNothing()
        ' A Nothing activity is rejected at construction.
        Assert.Throws(Of ArgumentNullException)(Function() New Namespace_cace.Main_Expressions(Nothing))
    End Sub

End Class
