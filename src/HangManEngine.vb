''' <summary>
''' Keeps the secret word in upper case, the correct letters guessed and the miss count, and raises
''' events for the form.
''' </summary>
Public Class HangManEngine

    'Events to show matches and lack of trials
    Event PlayerWins As EventHandler
    Event PlayerLooses As EventHandler
    Event ImageChanged As EventHandler
    Event WordChanged As EventHandler

    Private myMisses As Integer = 0
    Private myWord As String
    Private myLetters As New List(Of Char)

    Public Property Word() As String
        Get
            ' In VB a Nothing string compares equal to String.Empty, so before any word is set
            ' this returns empty.
            If myWord = String.Empty Then
                Return String.Empty
            End If
            Dim sb As New Text.StringBuilder
            For i As Integer = 0 To myWord.Length - 1
                If myLetters.Contains(myWord.Chars(i)) Then
                    sb.Append(myWord.Chars(i))
                Else
                    sb.Append("_")
                End If
                sb.Append(" ")
            Next
            ' For CASA with only A guessed this yields "_ A _ A".
            Return sb.ToString.Trim().ToUpper
        End Get

        Set(ByVal value As String)
            ' An empty word is ignored, so the previous round's word, misses and letters stay as
            ' they are.
            If value = String.Empty Then
                Return
            End If
            myWord = value.ToUpper()
            myMisses = 0
            myLetters.Clear()
        End Set
    End Property

    Public ReadOnly Property Misses()
        Get
            Return myMisses
        End Get
    End Property

    Public ReadOnly Property LettersGuessed() As List(Of Char)
        Get
            Return myLetters
        End Get
    End Property

    Public Function GetOriginalWord() As String
        Return myWord.ToUpper
    End Function

    Public Function CheckLetter(ByVal letter As Char) As Boolean

        If myWord = String.Empty Then
            Return False
        End If

        'If i wins, launch the achievement that i won

        If myWord.Contains(Char.ToUpper(letter)) Then

            ' A repeated correct letter still returns True but raises no event.
            If Not myLetters.Contains(Char.ToUpper(letter)) Then
                myLetters.Add(Char.ToUpper(letter))

                RaiseEvent WordChanged(Me, New EventArgs)

                Dim sb As New Text.StringBuilder()
                For i As Integer = 0 To myWord.Length - 1
                    If myLetters.Contains(myWord.Chars(i)) Then
                        sb.Append(myWord.Chars(i))
                    End If
                Next

                ' Only revealed letters are appended, so this matches the word only once every
                ' position is revealed.
                If sb.ToString.ToUpper.Trim = myWord.ToUpper Then
                    RaiseEvent PlayerWins(Me, New EventArgs)
                End If
            End If

            Return True
        End If

        ' Every wrong call counts, even a repeated letter, so the form must filter repeats before
        ' calling.
        myMisses += 1
        RaiseEvent ImageChanged(Me, New EventArgs)

        'Game defeat, what the player should do?
        If myMisses >= 7 Then
            ' This box appears before PlayerLooses, so the player sees two dialogs on a loss.
            System.Windows.Forms.MessageBox.Show("Você não pode ter mais de 7 chances perdidas (erros)..." & vbCrLf & _
                                                 "Tente novamente", "Erro", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            RaiseEvent PlayerLooses(Me, New EventArgs)
        End If

        Return False

    End Function

End Class
