''' <summary>
''' Checks the five patterns against their answers, then drives the form's check button: Enter types
''' digits by simulated clicks and Messages presses the only button, collecting each message box's
''' text.
''' </summary>
Public Class CheckTests

    ' The one answer of each pattern, CPtn 0 to 4, row by row.
    Private Shared ReadOnly Answers() As String = {
        "43512 15423 32145 21354 54231",
        "53142 15234 24351 31425 42513",
        "45123 52314 13452 31245 24531",
        "43512 14253 52134 35421 21345",
        "51342 12534 25413 43251 34125"}

    <Fact>
    Public Sub EachPatternsClueIsTheSumOfItsAnswersCells()
        For p = 0 To 4
            Dim a = Answers(p).Replace(" ", "").Select(Function(c) Val(c)).ToArray()
            For n = 0 To 19
                Dim y = Ptn("PtnY")(p, n), t = Ptn("PtnT")(p, n)
                ' PtnY index n is row*4+gap, and its left cell is row*5+gap, which is n+n\4: for
                ' pattern 1, n=5 is row 1, gap 1, cells 6 and 7, and 5+2=7.
                If y <> 0 Then Assert.Equal(a(n + n \ 4) + a(n + n \ 4 + 1), y)
                ' PtnT index n is gap*5+column, so its cells are n and the one a row below, n+5:
                ' pattern 1, n=0 gives 5+1=6.
                If t <> 0 Then Assert.Equal(a(n) + a(n + 5), t)
            Next
        Next
    End Sub

    <Fact>
    Public Sub RightAnswerCelebratesThenShowsTheGridAgain()
        Using f = Open()
            Dim txt() As TextBox = Field(f, "txt")
            Dim pics = f.Controls.OfType(Of PictureBox)().ToArray()
            Dim hidden As Boolean, shown As Boolean
            Enter(f, Answers(Field(f, "CPtn")))
            Dim watch = Stopwatch.StartNew()
            ' The second action runs while the box is still open, recording whether the cells are
            ' hidden and the pictures shown behind it.
            Dim texts = Messages(Sub() f.Controls.OfType(Of Button)().Single().PerformClick(),
                                 Sub()
                                     hidden = txt.All(Function(cell) Not cell.Visible)
                                     shown = pics.All(Function(pic) pic.Visible)
                                 End Sub)
            Assert.StartsWith("完成おめでとうございます。", Assert.Single(texts))
            Assert.InRange(watch.ElapsedMilliseconds, 4500, 20000)
            Assert.True(hidden And shown)
            Assert.True(txt.All(Function(cell) cell.Visible) And pics.All(Function(pic) Not pic.Visible))
        End Using
    End Sub

    ' Each grid is pattern 1's answer with one fault, caught by one branch of the check.
    <Theory>
    <InlineData("00000 00000 00000 00000 00000")>
    <InlineData("53143 15234 24351 31425 42513")>
    <InlineData("53151 15234 24351 31425 42513")>
    <InlineData("53160 15234 24351 31425 42513")>
    <InlineData("13542 25134 34251 41325 52413")>
    <InlineData("53142 15234 24351 24351 42513")>
    <InlineData("53142 15234 13245 42531 42513")>
    <InlineData("53142 15234 31425 24351 42513")>
    Public Sub WrongAnswerIsRefused(ByVal rows As String)
        Using f = Open()
            ' The bad grids are edits of pattern 1's answer, so New Game is repeated until that
            ' pattern comes up.
            Do Until Field(f, "CPtn") = 1
                Menu(f, "新規ゲーム").PerformClick()
            Loop
            Enter(f, rows)
            Assert.Equal({"答えが間違っています。"}, Messages(Sub() f.Controls.OfType(Of Button)().Single().PerformClick()))
        End Using
    End Sub

End Class
