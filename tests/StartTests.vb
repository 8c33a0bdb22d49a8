' Windows Forms under Mono wants every form on one thread, one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub StartShowsForm1AsMainForm()
        Dim shown As Form = Nothing
        ' On the first idle with a form open, it records that form, checks that it is visible and
        ' closes it, so that Run can return.
        Dim idle As EventHandler = Sub(s, e)
                                       If shown Is Nothing AndAlso Application.OpenForms.Count > 0 Then
                                           shown = Application.OpenForms(0)
                                           Assert.True(shown.Visible)
                                           shown.Close()
                                       End If
                                   End Sub
        AddHandler Application.Idle, idle
        Try
            ' Starts the application framework as the program itself would, with no command-line
            ' arguments.
            Call New Graphique_Paint_X.My.MyApplication().Run(New String() {})
        Finally
            RemoveHandler Application.Idle, idle
        End Try
        ' The form the application showed first must be Form1.
        Assert.IsType(Of Form1)(shown)
    End Sub

End Class
