''' <summary>
''' Checks that Cancela followed by No to ending shows the new-word dialog again, and that a word
''' typed there closes it with OK and comes back in upper case.
''' </summary>
Public Class NewGameDialogTests

    <Fact>
    Public Sub CancelaThenNoGoesBackToTheDialog()
        Dim ui As New Ui()
        Dim result As DialogResult
        Dim word As String = Nothing
        ui.Expect("Novo Jogo", "Cancela")
        ui.Expect("Encerrar", "No")
        MainFormTests.TypeWord(ui, "mouse")
        ui.Run(Sub()
                   Using ngd As New NewGameDialog
                       result = ngd.ShowDialog()
                       word = ngd.NewWord
                   End Using
               End Sub)
        Assert.Equal(DialogResult.OK, result)
        Assert.Equal("MOUSE", word)
    End Sub

End Class
