' The windows of one test must not meet another's, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on a thread of its own, where the forms and message boxes it opens have their
''' message loop, and answers each window the test expects, in order, once one with that title shows.
''' </summary>
Friend Class Ui

    Private ReadOnly steps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Public ReadOnly Answered As New List(Of Form)

    Public Sub Expect(ByVal title As String, ByVal answer As Action(Of Form))
        steps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(title, answer))
    End Sub

    Public Sub Expect(ByVal title As String, ByVal button As String)
        Expect(title, Sub(f) Click(f, button))
    End Sub

    Public Shared Sub Click(ByVal parent As Control, ByVal text As String)
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then
                DirectCast(c, Button).PerformClick()
                Return
            End If
            Click(c, text)
        Next
    End Sub

    Public Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Using timer As New System.Windows.Forms.Timer With {.Interval = 50}
                                    AddHandler timer.Tick, AddressOf Answer
                                    timer.Start()
                                    Try
                                        body()
                                    Catch ex As Exception
                                        failure = ex
                                    End Try
                                End Using
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(60000), "a window was left open: " & String.Join(", ", steps.Select(Function(s) s.Key)))
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Assert.Empty(steps.Select(Function(s) s.Key))
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        If steps.Count = 0 Then Return
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso f.Text = steps.Peek().Key Then
                ' Answered later from the message loop, as the timer does not tick again until this returns.
                Answered.Add(f)
                f.BeginInvoke(steps.Dequeue().Value, f)
                Return
            End If
        Next
    End Sub

End Class
