Imports System.Reflection
Imports WindowsApplication1.Module1

''' <summary>
''' Gives each test of a class the state a new start of the program has, whatever the tests before
''' it left: no seepage grid in the slope runs, no results listed and the random numbers read from
''' their first one. Each test reads or builds its own model.
''' </summary>
Public Class FreshStateAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub Before(ByVal methodUnderTest As MethodInfo)
        Flow.ISeep = 0
        WindowsApplication1.My.MyProject.Forms.Shoring_Results.DataGridView1.Rows.Clear()
        GetType(SlopeStability).GetField("IRandom", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, 0)
    End Sub
End Class
