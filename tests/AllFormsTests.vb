''' <summary>Every window of the program can be made and opened, on a data folder from the templates.</summary>
Public Class AllFormsTests
    <Fact>
    Public Sub EveryFormOpens()
        Dim failed As New List(Of String)
        InProgramFolder(Sub()
                                       TestData.NewData()
                                       ' Every concrete Form type in the program's assembly is
                                       ' tried, in name order, so the failure report lists forms
                                       ' in the same order on each run.
                                       For Each t In GetType(Global.quaviria.frmMain).Assembly.GetTypes().Where(Function(x) GetType(Form).IsAssignableFrom(x) AndAlso Not x.IsAbstract).OrderBy(Function(x) x.Name)
                                           Try
                                               ' The MessageBox form gets its constructor arguments
                                               ' here; every other form is built through its
                                               ' parameterless constructor.
                                               Dim f = If(t Is GetType(Global.quaviria.MessageBox), New Global.quaviria.MessageBox(1, "Quaviria", "Pitanje", "Da", "Ne"), CType(Activator.CreateInstance(t), Form))
                                               f.Show()
                                               Application.DoEvents()
                                               f.Dispose()
                                           Catch ex As Exception
                                               ' Failures are collected instead of thrown, so one
                                               ' run reports every form that cannot be made or
                                               ' shown, each with its innermost exception.
                                               failed.Add(t.Name & ": " & ex.GetBaseException().ToString())
                                           End Try
                                       Next
                                   End Sub)
        Assert.True(failed.Count = 0, String.Join(vbLf & vbLf, failed))
    End Sub
End Class
