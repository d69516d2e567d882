' Runs the hangman game in a window built around a HangManEngine. NovoJogo asks NewGameDialog for
' a word, then resets the missed-letter ListBox1, the engine, the picture and Label1. Each letter
' typed into TextBox1 is passed to CheckLetter. The engine's events push changes back:
' ImageChanged redraws PictureBox1, WordChanged refreshes Label1, and PlayerWins or PlayerLooses
' show the word and start the next round by calling NovoJogo from inside CheckLetter.
Imports System.Media

Public Class MainForm

    Private WithEvents hme As New HangManEngine()

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NovoJogo()
    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' GetImage scales to the size it is given, so the picture is redrawn at the new size.
        PictureBox1.Image = hme.GetImage(PictureBox1.Size)

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        'TextBox1 is just to accept the letter typed, as a XAML TextBox does... monodirectional
        If TextBox1.Text.Trim.Length > 0 Then
            If Char.IsLetter(TextBox1.Text.Trim.Chars(0)) Then
                ' ListBox1 holds only missed letters, so a repeated wrong guess is dropped here
                ' and not counted twice.
                If Not ListBox1.Items().Contains(Char.ToUpper(TextBox1.Text.Trim.Chars(0))) Then
                    If Not hme.CheckLetter(TextBox1.Text.Trim.Chars(0)) Then
                        ' After a seventh miss, PlayerLooses has already run NovoJogo inside
                        ' CheckLetter, and a non-empty new word reset the misses to 0, so this
                        ' check keeps the losing letter out of the new round's list.
                        If hme.Misses > 0 Then
                            My.Computer.Audio.PlaySystemSound(SystemSounds.Asterisk)
                            ListBox1.Items.Add(Char.ToUpper(TextBox1.Text.Trim.Chars(0)))
                        End If
                    End If
                End If
            End If
        End If
        ' Emptied after each keystroke so the box only ever holds the next guess.
        TextBox1.Clear()
    End Sub

    Private Sub hme_ImageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hme.ImageChanged
        PictureBox1.Image = hme.GetImage(PictureBox1.Size)
    End Sub

    Private Sub hme_WordChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hme.WordChanged
        Label1.Text = hme.Word
    End Sub

    Private Sub hme_PlayerLooses(ByVal sender As Object, ByVal e As System.EventArgs) Handles hme.PlayerLooses
        MessageBox.Show(String.Format("SUA CHANCE ACABOU...  A PALAVRA ERA :  {0}", hme.GetOriginalWord), _
                        "VOCÊ PERDEU...  :(", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        NovoJogo()
    End Sub

    Private Sub hme_PlayerWins(ByVal sender As Object, ByVal e As System.EventArgs) Handles hme.PlayerWins
        MessageBox.Show(String.Format("VOCÊ ADIVINHOU A PALAVRA ! " & _
                                      " A PALAVRA ERA:  {0}", hme.GetOriginalWord), "VOCÊ GANHOU!!!", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        NovoJogo()
    End Sub

    Private Sub NovoJogo()
        ' The word box has the focus when the dialog opens.
        Dim ngd As New NewGameDialog
        ngd.ActiveControl = ngd.TextBox1

        If ngd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Windows.Forms.Application.Exit()
        End If

        ListBox1.Items.Clear()
        ' The Word setter ignores an empty NewWord, so in that case the previous word and its
        ' misses stay in the engine.
        hme.Word = ngd.NewWord
        ngd.Dispose()
        ' Setting Word raises no event, so the picture and label are refreshed by hand here.
        PictureBox1.Image = hme.GetImage(PictureBox1.Size)
        Label1.Text = hme.Word

    End Sub

End Class
