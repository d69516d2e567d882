''' <summary>
''' Drives the main window through whole rounds. Each dialog and message box is queued on a Ui, in
''' order, before the round runs. TypeWord answers the new-word dialog, Play opens the window on the
''' thread Ui runs, and Guess types letters one at a time into the entry box. Tests whose round ends
''' also queue the result box and a next word, MOUSE, so that GuessUntilANewRound can check that the
''' window was reset for it.
''' </summary>
Public Class MainFormTests

    Friend Shared Sub TypeWord(ByVal ui As Ui, ByVal word As String)
        ' Queues an answer to the next new-word dialog, which types the word into its box and
        ' clicks OK, so each dialog the test expects needs one call.
        ui.Expect("Novo Jogo", Sub(f)
                                   CType(f, NewGameDialog).TextBox1.Text = word
                                   Ui.Click(f, "OK")
                               End Sub)
    End Sub

    ''' <summary>Opens the main window, which asks for the word at once, and plays a round of it.</summary>
    Private Shared Sub Play(ByVal ui As Ui, ByVal round As Action(Of MainForm))
        ui.Run(Sub()
                   Using form As New MainForm
                       form.Show()
                       round(form)
                   End Using
               End Sub)
    End Sub

    Private Shared Sub Guess(ByVal form As MainForm, ByVal letters As String)
        For Each letter As Char In letters
            form.TextBox1.Text = letter
            ' The window takes each typed letter and clears the box, ready for the next one.
            Assert.Equal("", form.TextBox1.Text)
        Next
    End Sub

    ''' <summary>Guesses the letters in a round of CASAS, which must end in a new round of MOUSE.</summary>
    Private Shared Sub GuessUntilANewRound(ByVal ui As Ui, ByVal letters As String)
        TypeWord(ui, "mouse")
        Play(ui, Sub(form)
                     Guess(form, letters)
                     Assert.Equal("_ _ _ _ _", form.Label1.Text)
                     Assert.Equal(0, form.ListBox1.Items.Count)
                     ' Every new-word dialog answered so far, including the one for the first
                     ' round, has been disposed once the next round starts.
                     Assert.All(ui.Answered.OfType(Of NewGameDialog)(), Sub(d) Assert.True(d.IsDisposed))
                 End Sub)
    End Sub

    <Fact>
    Public Sub StartAsksForAWordWithTheBoxFocusedAndCancelaYesEndsTheProgram()
        Dim ui As New Ui()
        Dim focused As Boolean
        Dim mainShown As Boolean
        ui.Expect("Novo Jogo", Sub(f)
                                   ' These are read while the dialog is up, to show that its box
                                   ' has focus and that the main window already exists behind it.
                                   focused = f.ActiveControl Is CType(f, NewGameDialog).TextBox1
                                   mainShown = Application.OpenForms.Cast(Of Form).Any(Function(o) o.Text = "Jogo da Forca")
                                   Ui.Click(f, "Cancela")
                               End Sub)
        ui.Expect("Encerrar", "Yes")
        ui.Expect("Obrigado", "OK")
        ' Runs the whole application, which returns only after Cancela, Yes to ending and OK to
        ' the thanks box.
        ui.Run(Sub() Call New Global.HangMan.My.MyApplication().Run(New String() {}))
        Assert.True(focused)
        Assert.True(mainShown)
    End Sub

    <Fact>
    Public Sub AWordOfFiveLettersStartsARoundAndAShorterOneIsRefused()
        Dim ui As New Ui()
        ' The digit is not counted, so ca1sa has four letters and is refused, while cas-as then
        ' shows five blanks, so the hyphen is dropped as well.
        TypeWord(ui, "ca1sa")
        ui.Expect("Palavra muito curta", "OK")
        TypeWord(ui, "cas-as")
        Play(ui, Sub(form)
                     Assert.Equal("_ _ _ _ _", form.Label1.Text)
                     Assert.Equal(0, form.ListBox1.Items.Count)
                     Assert.Equal(form.PictureBox1.Size, form.PictureBox1.Image.Size)
                 End Sub)
    End Sub

    <Fact>
    Public Sub AHitShowsItsPlacesAndAMissIsListedOnce()
        Dim ui As New Ui()
        TypeWord(ui, "casas")
        Play(ui, Sub(form)
                     Guess(form, "a")
                     Assert.Equal("_ A _ A _", form.Label1.Text)
                     Dim before As Image = form.PictureBox1.Image
                     ' Two lower-case z guesses and one upper-case Z are listed once, as Z, and
                     ' the digit is not listed at all, while the misses replace the picture.
                     Guess(form, "zz1Z")
                     Assert.Equal(New Object() {"Z"c}, form.ListBox1.Items.Cast(Of Object)())
                     Assert.NotSame(before, form.PictureBox1.Image)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ResizingTheWindowRedrawsThePictureAtItsSize()
        Dim ui As New Ui()
        TypeWord(ui, "casas")
        Play(ui, Sub(form)
                     form.Size = New Size(form.Width - 100, form.Height - 50)
                     ' Shrinking the window must redraw the picture at the box's new size.
                     Assert.Equal(form.PictureBox1.Size, form.PictureBox1.Image.Size)
                 End Sub)
    End Sub

    <Fact>
    Public Sub TheLastLetterFoundWinsAndAsksForANewWord()
        Dim ui As New Ui()
        TypeWord(ui, "casas")
        ui.Expect("VOCÊ GANHOU!!!", "OK")
        ' X is one miss, and then C, A and S fill every place in CASAS and win.
        GuessUntilANewRound(ui, "xcas")
    End Sub

    <Fact>
    Public Sub TheSeventhMissLosesAndAsksForANewWord()
        Dim ui As New Ui()
        TypeWord(ui, "casas")
        ui.Expect("Erro", "OK")
        ui.Expect("VOCÊ PERDEU...  :(", "OK")
        ' None of these seven letters is in CASAS, and the seventh miss shows the engine's Erro
        ' box before the loss message.
        GuessUntilANewRound(ui, "bdefghi")
    End Sub

End Class
