Imports System.IO

Public Class GameTests

    ' Runs xdotool with args while the form goes on taking its events.
    Private Sub Xdotool(ByVal args As String)
        ' Starts xdotool without a shell and keeps pumping the form's messages until it exits, so
        ' the mouse and key events it sends are handled as they arrive rather than after.
        Dim p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False})
        Do Until p.HasExited
            Application.DoEvents()
        Loop
        ' One more pass handles events still queued when xdotool ended.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ClickCountsUpAndShiftClickCountsDownToBlank()
        Using f = Open()
            Dim txt() As TextBox = Field(f, "txt")
            ' Cell 7 is row 1, column 2 of the row-by-row txt array, which is Num(2, 1); the point
            ' 15,15 is inside it.
            Dim at = txt(7).PointToScreen(New Drawing.Point(15, 15))
            Xdotool($"mousemove {at.X} {at.Y} click 1 sleep 0.6 click 1 sleep 0.6 click 1 sleep 0.6")
            Assert.Equal("3", txt(7).Text)
            Assert.Equal(3, Ptn("Num")(2, 1))
            ' With Shift held, four clicks take 3 down through 2 and 1 to blank, and Num back to
            ' 0.
            Xdotool("keydown shift click 1 sleep 0.6 click 1 sleep 0.6 click 1 sleep 0.6 click 1 keyup shift sleep 0.6")
            Assert.Equal("", txt(7).Text)
            Assert.Equal(0, Ptn("Num")(2, 1))
        End Using
    End Sub

    <Fact>
    Public Sub NewGameShowsAPatternAndClearsTheCells()
        Using f = Open()
            Enter(f, "12345 00000 00000 00000 00005")
            ' F2 is taken as the New Game shortcut.
            Press(f, Keys.F2)
            Assert.All(CType(Field(f, "txt"), TextBox()), Sub(cell) Assert.Equal("", cell.Text))
            Assert.All(Ptn("Num").Cast(Of Integer)(), Sub(n) Assert.Equal(0, n))
            AssertClues(f)
        End Using
    End Sub

    <Fact>
    Public Sub StartOverKeepsThePatternAndClearsTheCells()
        Using f = Open()
            Dim pattern = Field(f, "CPtn")
            Enter(f, "12345 00000 00000 00000 00005")
            Menu(f, "ゲームのやり直し").PerformClick()
            Assert.All(CType(Field(f, "txt"), TextBox()), Sub(cell) Assert.Equal("", cell.Text))
            Assert.All(Ptn("Num").Cast(Of Integer)(), Sub(n) Assert.Equal(0, n))
            Assert.Equal(pattern, Field(f, "CPtn"))
            AssertClues(f)
        End Using
    End Sub

    <Fact>
    Public Sub SavedGameOpensAfterANewGame()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".np1")
        Using f = Open()
            Dim pattern As Integer = Field(f, "CPtn")
            Enter(f, "12345 00000 00300 00000 00006")
            Assert.Empty(Messages(Sub() Press(f, Keys.Control Or Keys.S), f:=f, path:=path))
            ' The saved text is the pattern number and then each row as five comma-separated
            ' digits, blank as 0, each followed by a tab.
            Assert.Equal(pattern & vbTab & "1,2,3,4,5" & vbTab & "0,0,0,0,0" & vbTab & "0,0,3,0,0" & vbTab &
                         "0,0,0,0,0" & vbTab & "0,0,0,0,6" & vbTab, File.ReadAllText(path))
            ' New Game is repeated until the pattern changes, so that opening the file has to
            ' restore it.
            Do
                Menu(f, "新規ゲーム").PerformClick()
            Loop Until Field(f, "CPtn") <> pattern
            Assert.Empty(Messages(Sub() Press(f, Keys.Control Or Keys.O), f:=f, path:=path))
            Dim txt() As TextBox = Field(f, "txt")
            Assert.Equal(pattern, Field(f, "CPtn"))
            AssertClues(f)
            ' Blank cells count as 0 to compare with the saved digits; Num(4, 4) below is the last
            ' cell.
            Assert.Equal("1234500000003000000000006", String.Join("", txt.Select(Function(cell) If(cell.Text = "", "0", cell.Text))))
            Assert.Equal(6, Ptn("Num")(4, 4))
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub CancelInTheSaveDialogWritesNothing()
        Using f = Open()
            ' Without a path, Messages clicks Cancel in the save dialog; no message box may
            ' appear.
            Assert.Empty(Messages(Sub() Press(f, Keys.Control Or Keys.S), f:=f))
        End Using
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("1" & vbTab & "1,2,3,4,5" & vbTab & "1,2" & vbTab)>
    Public Sub EmptyOrMalformedFileIsRefused(ByVal text As String)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".np1")
        File.WriteAllText(path, text)
        Using f = Open()
            Assert.Equal({"ファイルの内容が正しくありません。"}, Messages(Sub() Press(f, Keys.Control Or Keys.O), f:=f, path:=path))
            ' The form stays open after refusing the file.
            Assert.True(f.Visible)
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        ' Lets the windows of the forms that earlier tests closed leave the display.
        Application.DoEvents()
        Using program = Process.Start(New ProcessStartInfo("mono", "part.exe") With {.UseShellExecute = False})
            ' Waits for a visible top-level window with a non-empty title, clicks at 30,12 in it
            ' and presses x, which must end the program.
            Process.Start("xdotool", "search --sync --onlyvisible --maxdepth 1 --name ^.+$ mousemove --window %1 30 12 click 1 sleep 1 key x").WaitForExit()
            Dim ended = program.WaitForExit(20000)
            ' A program still running after 20 seconds is killed so it does not outlast the test.
            If Not ended Then program.Kill()
            Assert.True(ended)
            Assert.Equal(0, program.ExitCode)
        End Using
    End Sub

End Class
