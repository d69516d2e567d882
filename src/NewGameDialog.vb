Public Class NewGameDialog


    ''' <summary>
    ''' Stays Nothing unless OK accepted a word.
    ''' </summary>
    Private myWord As String


    ' obter dados da LIenha ddigitada
    Public ReadOnly Property NewWord() As String
        Get
            Return myWord
        End Get
    End Property


    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        'se o texto estiver abaixo de 5 caracteres,
        ' notificar e retornar.
        If TextBox1.Text.Length < 5 Then

            MessageBox.Show("Esta palavra é muito curta. Use uma palavra com mais de 4 letras.Ex: Mouse", "Palavra muito curta", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' DialogResult is unset, so the dialog stays open.
            Exit Sub
        End If

        'está tudo OK, finalizar.
        myWord = TextBox1.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Dim result As DialogResult

        result = MessageBox.Show("Deseja encerrar o jogo?", "Encerrar", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If result = Windows.Forms.DialogResult.Yes Then
            MessageBox.Show("Este jogo foi adaptado por Lanvevio autor:dalnerel " & vbCrLf & "www.lanvevio.net", "Obrigado", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If


    End Sub


    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Dim i As Integer

        'Para cada letra da caixa de texto:
        For i = (TextBox1.Text.Length - 1) To 0 Step -1
            ' remove caracteres diferente de letras
            If i < TextBox1.Text.Length AndAlso Not Char.IsLetter(TextBox1.Text.Chars(i)) Then

                TextBox1.Text = TextBox1.Text.Remove(i, 1)
            End If
            'Tudo para maiusculo
            TextBox1.Text = TextBox1.Text.ToUpper
            ' Resetting Text moves the caret to the start.
            TextBox1.SelectionStart = TextBox1.Text.Length
        Next


    End Sub

    Private Sub NewGameDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only Cancel_Button_Click closes the dialog, after the player says Yes.
        Cancel_Button.DialogResult = Windows.Forms.DialogResult.None
    End Sub
End Class
