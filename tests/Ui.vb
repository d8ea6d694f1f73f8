<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one UI thread, as the program runs, and answers the modal dialogs it opens
''' (message boxes and the program's own dialogs) so that no test waits for a person.
''' </summary>
Public Module Ui
    Private ReadOnly Work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private UiThread As System.Threading.Thread

    ''' <summary>The answer given to each message box; the texts of the boxes answered land in Seen.</summary>
    Public Answer As DialogResult = DialogResult.Yes
    Public ReadOnly Seen As New List(Of String)
    ''' <summary>Set by a test to work a modal window of the program itself (fill it, click it); Nothing closes it.</summary>
    Public OnDialog As Action(Of Form)

    Public Sub Run(body As Action)
        If UiThread Is Nothing Then
            UiThread = New System.Threading.Thread(Sub()
                                                        For Each a In Work.GetConsumingEnumerable()
                                                            a()
                                                        Next
                                                    End Sub)
            UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
            ' The regional settings the program was written for (short date dd.MM.yyyy, decimal comma),
            ' which the start command and .ci/run give through LANG=de_DE.UTF-8.
            UiThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            UiThread.IsBackground = True
            UiThread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New System.Threading.ManualResetEventSlim()
        Work.Add(Sub()
                     Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
                     AddHandler t.Tick, AddressOf AnswerDialogs
                     Seen.Clear()
                     Answer = DialogResult.Yes
                     OnDialog = Nothing
                     t.Start()
                     Try
                         body()
                     Catch ex As Exception
                         err = ex
                     Finally
                         t.Stop()
                         t.Dispose()
                         For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                             f.Dispose()
                         Next
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("the UI thread did not finish")
        If err IsNot Nothing Then System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim msg = f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                    Where(Function(x) x.FieldType Is GetType(String) AndAlso x.Name.ToLower().Contains("text")).
                    Select(Function(x) CStr(x.GetValue(f))).FirstOrDefault()
                Seen.Add(f.Text & ": " & msg)
                f.DialogResult = Answer
            ElseIf OnDialog IsNot Nothing Then
                Seen.Add(f.Name)
                OnDialog(f)
            Else
                Seen.Add(f.Name)
                f.Close()
            End If
        Next
    End Sub
End Module
