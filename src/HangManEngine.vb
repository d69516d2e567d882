''' <summary>
''' Holds the state of one hangman round: the secret word in upper case, the upper-case letters
''' guessed correctly, and a miss count. Setting Word starts a round by clearing the guessed letters
''' and the misses. CheckLetter then takes each guess, updates those fields and raises WordChanged,
''' ImageChanged, PlayerWins or PlayerLooses so a form can refresh itself. The Word getter masks
''' unguessed letters and GetImage draws the gallows from the miss count, so both read the state
''' that CheckLetter leaves behind.
''' </summary>
Public Class HangManEngine

    'Events to show matches and lack of trials
    Event PlayerWins As EventHandler
    Event PlayerLooses As EventHandler
    Event ImageChanged As EventHandler
    Event WordChanged As EventHandler

    Private myMisses As Integer = 0
    Private myWord As String
    ''' <summary>
    ''' Holds only correct guesses, stored upper case; wrong letters are counted in myMisses but not
    ''' kept.
    ''' </summary>
    Private myLetters As New List(Of Char)

    Public Property Word() As String
        Get
            ' With =, a Nothing string equals String.Empty in VB, so this also returns empty
            ' before any word is set.
            If myWord = String.Empty Then
                Return String.Empty
            End If
            Dim sb As New Text.StringBuilder
            ' Each character becomes itself or an underscore, followed by a space, and the final
            ' Trim drops the trailing space; e.g. the word CASA with A guessed gives "_ A _ A".
            For i As Integer = 0 To myWord.Length - 1
                If myLetters.Contains(myWord.Chars(i)) Then
                    sb.Append(myWord.Chars(i))
                Else
                    sb.Append("_")
                End If
                sb.Append(" ")
            Next
            Return sb.ToString.Trim().ToUpper
        End Get

        Set(ByVal value As String)
            If value = String.Empty Then
                Return
            End If
            ' Stored upper case so it matches the upper-cased letters that CheckLetter adds; an
            ' empty value is ignored above, which leaves the current round untouched.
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
            ' Returns the list itself, so callers also see guesses made later.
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

            ' A letter that was already guessed still returns True below but raises no event, so
            ' repeating a correct letter changes nothing.
            If Not myLetters.Contains(Char.ToUpper(letter)) Then
                myLetters.Add(Char.ToUpper(letter))

                RaiseEvent WordChanged(Me, New EventArgs)

                ' Rebuilds the word from revealed characters only, so it equals the full word once
                ' every position's letter is guessed; e.g. ABA after A and B gives ABA.
                Dim sb As New Text.StringBuilder()
                For i As Integer = 0 To myWord.Length - 1
                    If myLetters.Contains(myWord.Chars(i)) Then
                        sb.Append(myWord.Chars(i))
                    End If
                Next

                If sb.ToString.ToUpper.Trim = myWord.ToUpper Then
                    RaiseEvent PlayerWins(Me, New EventArgs)
                End If
            End If

            Return True
        End If

        ' Any letter not in the word counts as another miss, including a repeat of a wrong one.
        myMisses += 1
        RaiseEvent ImageChanged(Me, New EventArgs)

        'Game defeat, what the player should do?
        If myMisses >= 7 Then
            ' The message box is modal, so PlayerLooses fires only after it is closed.
            System.Windows.Forms.MessageBox.Show("Você não pode ter mais de 7 chances perdidas (erros)..." & vbCrLf & _
                                                 "Tente novamente", "Erro", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            RaiseEvent PlayerLooses(Me, New EventArgs)
        End If

        Return False

    End Function

    ''' <summary>
    ''' Draws the gallows and one more part of the hanged man for each miss, scaled to the size given.
    ''' </summary>
    Public Function GetImage(ByVal size As Size) As Image
        ' Each dimension is kept at least 1 because a Bitmap cannot be created with a zero width
        ' or height.
        Dim bmp As New Bitmap(Math.Max(size.Width, 1), Math.Max(size.Height, 1))
        ' Drawing uses a 100 by 100 grid where w and h are pixels per unit; e.g. a 200 by 300
        ' image gives w = 2, h = 3, head radius r = 14 and neck = 75 + 28 = 103, the bottom of the
        ' head circle that starts at 25 * h.
        Dim w As Single = bmp.Width / 100.0F
        Dim h As Single = bmp.Height / 100.0F
        Dim r As Single = 7 * Math.Min(w, h)
        Dim neck As Single = 25 * h + 2 * r

        ' The pen grows with the smaller scale but never drops below one pixel.
        Using g As Graphics = Graphics.FromImage(bmp), pen As New Pen(Color.Black, Math.Max(1.0F, Math.Min(w, h)))
            g.Clear(Color.White)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            'The gallows: base, post, beam and rope, below the ListBox that covers the top of the picture
            g.DrawLine(pen, 10 * w, 95 * h, 50 * w, 95 * h)
            g.DrawLine(pen, 20 * w, 95 * h, 20 * w, 15 * h)
            g.DrawLine(pen, 20 * w, 15 * h, 60 * w, 15 * h)
            g.DrawLine(pen, 60 * w, 15 * h, 60 * w, 25 * h)

            'One part for each miss: head, body, arms, legs and, at the 7th, the face
            If myMisses >= 1 Then g.DrawEllipse(pen, 60 * w - r, 25 * h, 2 * r, 2 * r)
            If myMisses >= 2 Then g.DrawLine(pen, 60 * w, neck, 60 * w, 70 * h)
            If myMisses >= 3 Then g.DrawLine(pen, 60 * w, neck + 5 * h, 50 * w, neck + 20 * h)
            If myMisses >= 4 Then g.DrawLine(pen, 60 * w, neck + 5 * h, 70 * w, neck + 20 * h)
            If myMisses >= 5 Then g.DrawLine(pen, 60 * w, 70 * h, 52 * w, 88 * h)
            If myMisses >= 6 Then g.DrawLine(pen, 60 * w, 70 * h, 68 * w, 88 * h)
            ' A start angle of 180 with a sweep of 180 traces the upper half of a small ellipse
            ' below the centre of the head, which draws a frowning mouth.
            If myMisses >= 7 Then g.DrawArc(pen, 60 * w - r / 2, 25 * h + 1.1F * r, r, r / 2, 180, 180)
        End Using

        ' The bitmap is not disposed here; the caller owns it.
        Return bmp
    End Function

End Class
