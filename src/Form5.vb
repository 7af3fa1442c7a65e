Option Strict Off
Option Explicit On

Public Class Form5
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Rebuilds the text on each call. Words are counted as spaces and line feeds plus one, so an
    ''' empty piece counts as one word and double spaces count extra.
    ''' </summary>
    Public Sub UpdateStats()
        Dim Words As Integer
        Dim TotalWords As Integer
        Dim MaxWords As Integer
        Dim MinWords As Integer
        Dim Count, Letter As Integer

        TextBox1.Text = "This brief:" & vbCrLf
        TextBox1.Text = TextBox1.Text & "You have " & Trim(Str(Evidence.Rows.Count)) & " pieces of evidence, "
        ' These show the upper bound of the second dimension of each array.
        TextBox1.Text = TextBox1.Text & "with " & Trim(Str(UBound(Sources, 2))) & " available sources and " & Trim(Str(UBound(Authors, 2))) & " available authors. "

        'Calc word avg based on evidence

        TotalWords = 0
        Words = 0
        MaxWords = 0
        ' Start above any reachable count so the first row sets the minimum.
        MinWords = 32767

        For Count = 0 To Evidence.Rows.Count - 1
            Words = 1
            'count spaces
            For Letter = 1 To Len(Evidence.Rows(Count).Item(2))
                If InStr(" " & vbLf, Mid(CStr(Evidence.Rows(Count).Item(2)), Letter, 1)) Then Words = Words + 1
            Next
            TotalWords = TotalWords + Words
            If Words > MaxWords Then MaxWords = Words
            If Words < MinWords Then MinWords = Words
        Next
        ' TotalWords is positive only when there is at least one row, which keeps the average from
        ' dividing by zero. CInt rounds halves to even, so 10 words over 4 rows shows 2.
        If TotalWords > 0 Then
            TextBox1.Text = TextBox1.Text & "Each piece of evidence has an average of " & Trim(CInt(TotalWords / Evidence.Rows.Count)) & " words. "
            TextBox1.Text = TextBox1.Text & "The shortest piece of evidence is " & Trim(MinWords) & " words, while the longest is " & Trim(MaxWords) & " words."
        End If
        TextBox1.Text = TextBox1.Text & vbCrLf & vbCrLf

    End Sub

    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Cancelling keeps the form alive so it can be shown and refreshed again.
    ''' </summary>
    Private Sub Form5_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True            ' cancel the close
        Me.Hide()           'and just hide it
    End Sub

End Class
