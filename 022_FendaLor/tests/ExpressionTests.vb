Imports System.Globalization
Imports System.Threading
Imports FendaLor
Imports Xunit

''' <summary>
''' Checks Expression end to end: a handle from DefineUserVariable is read back as var(handle),
''' Compile reports success, Value holds the result, and GetLastError and GetErrorDescription give
''' the code and text of a failure.
''' </summary>
Public Class ExpressionTests

    <Fact>
    Public Sub CompilesFunctionsAndUserVariables()
        Dim e As New Expression
        Dim h As Integer = e.DefineUserVariable(5)
        ' The expected 10 = 5 * 1 + 6 - 1 needs 2^3^2 grouped as (2^3)^2 = 64.
        e.Expression = "max(var(" & h & "), 2) * sin(pi(1)/2) + factorial(3) - 2^3^2/64"
        Assert.True(e.Compile())
        Assert.Equal(10.0, e.Value, 9)
        Assert.Equal(Expression.CExpressionErrors.CExpError_Ok, e.GetLastError())
    End Sub

    <Fact>
    Public Sub ReportsAnErrorCodeAndItsText()
        Dim e As New Expression
        e.Expression = "4 / (2 - 2)"
        Assert.False(e.Compile())
        Assert.Equal(Expression.CExpressionErrors.CExpError_DivisionByZero, e.GetLastError())
        Assert.Equal("Division by zero.", e.GetErrorDescription(e.GetLastError()))
    End Sub

    <Fact>
    Public Sub ReadsTheUsersDecimalAndListSeparators()
        Dim saved As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            ' Under de-DE the comma is the decimal mark and the semicolon separates arguments, so
            ' this reads max(1.5, 0.25) * 2 = 3.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
            Dim e As New Expression
            e.Expression = "max(1,5; 0,25) * 2"
            Assert.True(e.Compile())
            Assert.Equal(3.0, e.Value, 9)
        Finally
            Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

End Class
