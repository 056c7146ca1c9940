''' <summary>
''' A small prompt form that asks one question and leaves the typed reply in the shared Q_Answer
''' variable. The caller must run Initialise before the form loads, because Load places the form
''' using the caller and self references that Initialise stores. While the user types, KeyPress
''' refuses characters that break the chosen rule or go past the length limit. The OK and Exit
''' buttons both close the form: OK stores the text, lowercased for the password rule, and Exit
''' stores an empty string.
''' </summary>
Public Class GetInput

    Dim MaxLen As Short
    Dim Rule As Short

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Cform and Myself are set only in Initialise, so if Load runs before Initialise they are
        ' still Nothing when the form is placed.
        Call LocateSubForm(Cform, Myself)

        Txt_Answer.Text = ""
        Txt_Answer.Focus()

    End Sub

    Private Myself, Cform As Form

    Public Sub Initialise(ByVal Caller As Form, ByVal Question As String, ByVal MaxLength As Short, _
        ByVal ValidationRule As Short, ByVal ShowRules As Boolean, Optional ByVal TitleBar As String = "")
        Lab_Question.Text = Question
        If TitleBar = "" Then
            Me.Text = MsgBoxTitle & ": " & Question
        Else
            Me.Text = MsgBoxTitle & ": " & TitleBar
        End If
        MaxLen = MaxLength
        Rule = ValidationRule
        Myself = Me
        Cform = Caller
        '1 = Integer, 2 = Alpha, 3 = Alpha and integer, 4=Lower case alpha and integer
        If ShowRules Then
            ' Str puts a leading space before a positive number, so a MaxLen of 8 gives "Up to 8".
            Lab_Rules.Text = "Up to" & Str(MaxLen)
            Select Case Rule
                Case Q_Numeric
                    Lab_Rules.Text = Lab_Rules.Text & " numbers"
                Case Q_Alpha
                    Lab_Rules.Text = Lab_Rules.Text & " letters"
                ' The rules label is the same for passwords and plain alphanumeric answers;
                ' passwords differ only in being lowercased on OK.
                Case Q_AlphaNum, Q_Password
                    Lab_Rules.Text = Lab_Rules.Text & " letters and numbers"
            End Select
        Else
            Lab_Rules.Text = ""
        End If
    End Sub

    Private Sub Txt_Answer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Answer.KeyPress

        ' Control keys such as Backspace always pass, even when the limit is reached, so a full
        ' answer can still be edited.
        If Char.IsControl(e.KeyChar) Then Exit Sub 'no refusal for control keys
        ' Setting Handled drops the character; with MaxLen 4 and "abcd" typed, a fifth letter is
        ' refused.
        If Len(Txt_Answer.Text) = MaxLen Then e.Handled = True : Exit Sub
        If e.KeyChar = Chr(13) Then
            e.Handled = True 'Do not beep!!
            Q_Answer = Txt_Answer.Text
            Close()
        End If
        ' A matching character exits early and is accepted. Any other character, or any rule
        ' number not listed here, reaches the line that rejects it.
        Select Case Rule
            Case Q_Numeric
                If Char.IsNumber(e.KeyChar) Then Exit Sub 'integer value
            Case Q_Alpha
                If Char.IsLetter(e.KeyChar) Then Exit Sub 'alpha value
            Case Q_AlphaNum, Q_Password
                If Char.IsLetterOrDigit(e.KeyChar) Then Exit Sub 'alpha value
        End Select
        e.Handled = True 'invalid

    End Sub

    Private Sub But_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_OK.Click
        If Rule = Q_Password Then
            Q_Answer = LCase(Txt_Answer.Text)
        Else
            Q_Answer = Txt_Answer.Text
        End If
        Close()
    End Sub

    Private Sub But_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Exit.Click
        ' An empty Q_Answer tells the caller that the prompt was cancelled.
        Q_Answer = ""
        Close()
    End Sub
End Class
