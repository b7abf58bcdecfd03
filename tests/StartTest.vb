' Forms painting at once crash Mono's libgdiplus, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTest

    <Fact>
    Public Sub TheProgramsStartMakesForm1ItsMainForm()
        Dim appType = GetType(dissipativeChannel.Form1).Assembly.GetType("dissipativeChannel.My.MyApplication")
        Dim app = Activator.CreateInstance(appType, True)
        appType.GetMethod("OnCreateMainForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(app, Nothing)
        Dim mainForm = appType.GetProperty("MainForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(app)
        Assert.IsType(Of dissipativeChannel.Form1)(mainForm)
    End Sub
End Class
