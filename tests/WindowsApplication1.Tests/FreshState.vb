Imports System.Reflection
Imports WindowsApplication1.Module1

''' <summary>
''' Gives each test the state a new start of the program has, whatever the tests before it left:
''' no other window open, the report window enabled, no seepage grid in the slope runs and the random
''' numbers read from their first one. Each test reads or builds its own model.
''' </summary>
Public Class FreshStateAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub Before(ByVal methodUnderTest As MethodInfo)
        ' Windows a test left open are closed as a user would close them (result lists clear
        ' themselves then); the main window stays.
        For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().Where(Function(x) Not TypeOf x Is VSMain).ToArray()
            f.Close()
        Next
        WindowsApplication1.My.MyProject.Forms.frmReport.Enabled = True
        Flow.ISeep = 0
        GetType(SlopeStability).GetField("IRandom", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, 0)
    End Sub
End Class
