Partial Public Class Main_Expressions

    Partial Private Class Main_Expressions_TypedDataContext5_ForReadOnly

        ''' <summary>
        ''' The tree must mirror __Expr1Get exactly. RewriteExpressionTree replaces the CurrentRow
        ''' property access with location lookups.
        ''' </summary>
        Friend Function __Expr1GetTree() As Expression

            Dim expressionTree As Expression(Of Func(Of String)) = Function() CStr(CurrentRow.ByField("InsuredNames") + "  ")

            Return MyBase.RewriteExpressionTree(expressionTree)

        End Function

        ''' <summary>
        ''' The tree must mirror __Expr2Get exactly.
        ''' </summary>
        Friend Function __Expr2GetTree() As Expression

            Dim expressionTree As Expression(Of Func(Of String)) = Function() CStr("C:\Users\user\Documents\UiPath\Google pdf automation\mydata\pdf reports\" + CurrentRow.ByField("InsuredNames") + ".pdf")

            Return MyBase.RewriteExpressionTree(expressionTree)

        End Function

    End Class

End Class
