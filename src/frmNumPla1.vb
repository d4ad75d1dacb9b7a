''' <summary>
''' Runs a 5-by-5 number puzzle on one form: the player raises or lowers each cell's number by
''' clicking, guided by sum clues shown between neighbouring cells. Board state lives in PTN: Num
''' holds the entries indexed (column, row), Yoko the sums between horizontal neighbours and Tate
''' the sums between vertical neighbours, with 0 meaning no clue. Starting or restarting a game runs
''' ArrayInit, InsertPattern and TxtClear in that order, so the clues are refilled from pattern CPtn
''' before the cells are blanked. btnDone_Click checks every row, column and clue, and the save and
''' open handlers carry CPtn and Num through a tab-separated text file.
''' </summary>
Public Class frmNumPla1

    ''' <summary>
    ''' The 25 cell boxes, indexed row*5+column; each Name is its index plus one as text, which
    ''' txt_Click relies on.
    ''' </summary>
    Private txt() As TextBox
    ''' <summary>
    ''' The 20 horizontal clue labels, indexed row*4+k, where label k sits between columns k and
    ''' k+1.
    ''' </summary>
    Private Ylbl() As Label
    ''' <summary>
    ''' The 20 vertical clue labels, indexed k*5+column, where label k sits between rows k and k+1.
    ''' </summary>
    Private Tlbl() As Label

    Private oRand As New Random
    ''' <summary>
    ''' The pattern number 0 to 4 that selects the clue row in PTN.PtnY and PTN.PtnT; it is also the
    ''' first field of a saved file.
    ''' </summary>
    Private CPtn As Integer

    Private Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" ( _
    ByVal lpszName As String, _
    ByVal hModule As Integer, _
    ByVal dwFlags As Integer) As Integer

    Private Sub frmNumPla1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A fixed form size lets btnDone be placed from it: 335-105 puts it at left 230, and
        ' 387-80 at top 307.
        Me.Width = 335
        Me.Height = 387
        btnDone.Left = Me.Width - 105
        btnDone.Top = Me.Height - 80

        ' CPtn must be chosen and the labels created by InitProcess before InsertPattern writes
        ' clue text into them.
        Call ChoosePattern()
        Call InitProcess()
        Call InsertPattern()
        Call TxtClear()
    End Sub

    Private Sub ChoosePattern()
        ' Next(0, 5) returns 0 to 4, so each of the five patterns is equally likely.
        CPtn = oRand.Next(0, 5)
        If CPtn > 3 Then
            CPtn = 4
        End If
    End Sub

    Private Sub InitProcess()
        '初期処理
        Dim j As Integer
        Dim i As Integer

        Call ArrayInit()

        '<<Textオブジェクトの動的生成>>
        ReDim txt(24)
        ReDim Ylbl(19)
        ReDim Tlbl(19)

        ' Layout is suspended while all 65 controls (25 boxes and 40 labels) are created and
        ' added, and resumed once at the end.
        Me.SuspendLayout()

        For i = 0 To 4
            For j = 0 To 3

                ' In this loop i is the row and j the column for boxes and Ylbl; for example i=1,
                ' j=2 gives txt(7) at x 142, y 89, with Ylbl(6) at x 175 just to its right.
                txt(j + i * 5) = New TextBox
                Ylbl(j + i * 4) = New Label
                ' For Tlbl the roles swap: i is the column and j the gap between rows, matching
                ' its position 28+59*i across and 68+58*j down.
                Tlbl(i + j * 5) = New Label

                txt(j + i * 5).Text = ""
                Ylbl(j + i * 4).Text = ""
                Tlbl(i + j * 5).Text = ""

                ' Names "1" to "25" make the Name lookup in txt_Click return the same index as the
                ' array.
                txt(j + i * 5).Name = (i * 5 + j + 1).ToString
                Ylbl(j + i * 4).Name = (i * 4 + j + 1).ToString
                Tlbl(i + j * 5).Name = (j * 5 + i + 1).ToString

                txt(j + i * 5).Size = New Size(30, 30)
                Ylbl(j + i * 4).Size = New Size(22, 23)
                Tlbl(i + j * 5).Size = New Size(22, 23)

                ' Read-only, so numbers change only through txt_Click.
                txt(j + i * 5).ReadOnly = True
                txt(j + i * 5).BackColor = Color.White

                txt(j + i * 5).Font = New Font("MS UI Gothic", 17)
                Ylbl(j + i * 4).Font = New Font("MS UI Gothic", 10)
                Tlbl(i + j * 5).Font = New Font("MS UI Gothic", 10)

                txt(j + i * 5).Location = New Point(24 + 59 * j, 31 + 58 * i)
                Ylbl(j + i * 4).Location = New Point(57 + 59 * j, 35 + 58 * i)
                Tlbl(i + j * 5).Location = New Point(28 + 59 * i, 68 + 58 * j)

                txt(j + i * 5).BorderStyle = BorderStyle.FixedSingle

                AddHandler txt(j + i * 5).Click, AddressOf txt_Click

                txt(j + i * 5).TextAlign = HorizontalAlignment.Center
                Ylbl(j + i * 4).TextAlign = ContentAlignment.MiddleCenter
                Tlbl(i + j * 5).TextAlign = ContentAlignment.TopCenter

            Next j

            ' The fifth column is built outside the inner loop because it has no horizontal label
            ' to its right; its x of 260 equals 24+59*4.
            txt(4 + i * 5) = New TextBox
            txt(4 + i * 5).Text = ""
            txt(4 + i * 5).Name = (i * 5 + 4 + 1).ToString

            txt(4 + i * 5).Size = New Size(30, 30)
            txt(4 + i * 5).ReadOnly = True
            txt(4 + i * 5).BackColor = Color.White
            txt(4 + i * 5).Font = New Font("MS UI Gothic", 17)
            txt(4 + i * 5).Location = New Point(260, 31 + 58 * i)
            txt(4 + i * 5).BorderStyle = BorderStyle.FixedSingle
            AddHandler txt(4 + i * 5).Click, AddressOf txt_Click
            txt(4 + i * 5).TextAlign = HorizontalAlignment.Center

        Next i

        '<<コントロールの追加>>
        Me.Controls.AddRange(txt)
        Me.Controls.AddRange(Ylbl)
        Me.Controls.AddRange(Tlbl)

        Me.ResumeLayout(False)

    End Sub

    Private Sub ArrayInit()
        Dim i As Integer
        Dim j As Integer

        ' Num is 5x5, Yoko has 4 gaps across by 5 rows, and Tate has 5 columns by 4 gaps down.
        ReDim PTN.Num(4, 4)
        ReDim PTN.Yoko(3, 4)
        ReDim PTN.Tate(4, 3)

        For i = 0 To 4
            For j = 0 To 3
                PTN.Num(j, i) = 0
                PTN.Yoko(j, i) = 0
                PTN.Tate(i, j) = 0
            Next j
            PTN.Num(4, i) = 0
        Next i
    End Sub

    Private Sub InsertPattern()
        Dim ty As Integer
        Dim num As Integer
        Dim yoko As Integer

        '<<苗床の表示、テキストボックスに代入>>
        For ty = 0 To 4
            For yoko = 0 To 3
                num = ty * 4 + yoko
                ' PtnY is read as pattern by clue number, with num laid out like Ylbl's index; a 0
                ' clue shows as a blank label.
                PTN.Yoko(yoko, ty) = PTN.PtnY(CPtn, num)
                '苗床の表示
                If PTN.PtnY(CPtn, num) <> 0 Then
                    Ylbl(num).Text = PTN.Yoko(yoko, ty).ToString
                Else
                    Ylbl(num).Text = ""
                End If

                ' num now follows Tlbl's index gap*5+column, with ty as the column and yoko as the
                ' gap; ty=2, yoko=1 gives 7, the clue between rows 1 and 2 of column 2.
                num = yoko * 5 + ty
                PTN.Tate(ty, yoko) = PTN.PtnT(CPtn, num)
                '苗床の表示
                If PTN.PtnT(CPtn, num) <> 0 Then
                    Tlbl(num).Text = PTN.Tate(ty, yoko).ToString
                Else
                    Tlbl(num).Text = ""
                End If

            Next yoko
        Next ty

    End Sub

    ''' <summary>
    ''' Blanks only the display; Num is zeroed separately by ArrayInit or overwritten when a file is
    ''' opened.
    ''' </summary>
    Private Sub TxtClear()
        Dim i As Integer

        For i = 0 To 24
            txt(i).Text = ""
        Next i
    End Sub

    Private Sub txt_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim pos As Integer
        Dim yoko As Integer
        Dim tate As Integer
        Dim i As Integer

        ' -1 stays as "not found" if no box name matches the sender.
        pos = -1
        For i = 0 To 24
            If txt(i).Name = CType(sender, TextBox).Name Then
                pos = i
                Exit For
            End If
        Next i

        If pos >= 0 And pos <= 24 Then
            ' The index splits into row and column; for example pos 7 gives row 1, column 2.
            tate = pos \ 5
            yoko = pos Mod 5

            ' Shift-click lowers the number and stops at 0, shown as a blank; a plain click raises
            ' it with no upper limit, and btnDone_Click rejects anything outside 1 to 5.
            If My.Computer.Keyboard.ShiftKeyDown Then
                If PTN.Num(yoko, tate) > 0 Then
                    PTN.Num(yoko, tate) -= 1
                    '数字の表示
                    If PTN.Num(yoko, tate) > 0 Then
                        txt(pos).Text = PTN.Num(yoko, tate).ToString
                    Else
                        txt(pos).Text = ""
                    End If
                End If
            Else
                PTN.Num(yoko, tate) += 1
                txt(pos).Text = PTN.Num(yoko, tate).ToString
            End If

        End If

    End Sub

    ''' <summary>
    ''' End stops the program at once, without the usual form-closing events.
    ''' </summary>
    Private Sub 終了XToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了XToolStripMenuItem.Click
        End
    End Sub

    Private Sub 新規ゲームNToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新規ゲームNToolStripMenuItem.Click
        ' A new game picks a fresh pattern, while the restart handler below keeps CPtn and only
        ' clears the entries.
        Call ChoosePattern()
        Call ArrayInit()
        Call InsertPattern()
        Call TxtClear()
    End Sub

    Private Sub ゲームのやり直しRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ゲームのやり直しRToolStripMenuItem.Click
        Call ArrayInit()
        Call InsertPattern()
        Call TxtClear()
    End Sub

    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        Dim i As Integer
        Dim j As Integer
        Dim num As Integer
        Dim sum As Integer

        '縦の横並びの検証
        For j = 0 To 4
            ' Each row of Num must add up to 15; the first failing check reports through ErrMsg
            ' and ends the whole validation.
            sum = 0
            For i = 0 To 4
                sum += PTN.Num(i, j)
            Next i
            ' 5*(5+1)/2 is 15; a sum test alone passes rows such as 3,3,3,3,3, which the
            ' distinct-value check below rejects.
            If sum <> 5 * (5 + 1) / 2 Then
                Call ErrMsg()
                Exit Sub
            End If
        Next j

        '縦に１～５が各１回ずつあるか、、、重複無効になっている
        ReDim PTN.DupFlag(5)
        For j = 0 To 4
            For i = 0 To 4
                PTN.DupFlag(i) = 0
            Next i
            For i = 0 To 4
                num = PTN.Num(i, j)
                ' The range test runs first so DupFlag(num-1) stays in bounds; a cell left at 0
                ' fails here.
                If num < 1 Or num > 5 Then
                    Call ErrMsg()
                    Exit Sub
                ElseIf PTN.DupFlag(num - 1) <> 0 Then
                    Call ErrMsg()
                    Exit Sub
                Else
                    PTN.DupFlag(num - 1) = 1
                End If
            Next i
        Next j

        '横の検証
        For j = 0 To 4
            ' Yoko(i, j) must equal the sum of cells i and i+1 in row j; a clue of 7 passes with 3
            ' and 4. A 0 clue is skipped.
            For i = 0 To 3
                sum = PTN.Num(i, j) + PTN.Num(i + 1, j)
                If PTN.Yoko(i, j) <> 0 Then
                    If PTN.Yoko(i, j) <> sum Then
                        Call ErrMsg()
                        Exit Sub
                    End If
                End If
            Next i
        Next j


        '横の横並びの検証
        For i = 0 To 4
            ' The same sum check, now over each column.
            sum = 0
            For j = 0 To 4
                sum += PTN.Num(i, j)
            Next j
            If sum <> 5 * (5 + 1) / 2 Then
                Call ErrMsg()
                Exit Sub
            End If
        Next i

        '横に１～５が各１回ずつあるか、、、重複無効になっている
        ReDim PTN.DupFlag(5)
        For i = 0 To 4
            For j = 0 To 4
                PTN.DupFlag(j) = 0
            Next j
            For j = 0 To 4
                num = PTN.Num(i, j)
                If num < 1 Or num > 5 Then
                    Call ErrMsg()
                    Exit Sub
                ElseIf PTN.DupFlag(num - 1) <> 0 Then
                    Call ErrMsg()
                    Exit Sub
                Else
                    PTN.DupFlag(num - 1) = 1
                End If
            Next j
        Next i

        '縦の検証
        For i = 0 To 4
            ' Tate(i, j) must equal the sum of rows j and j+1 in column i; a 0 clue is skipped.
            For j = 0 To 3
                sum = PTN.Num(i, j) + PTN.Num(i, j + 1)
                If PTN.Tate(i, j) <> 0 Then
                    If PTN.Tate(i, j) <> sum Then
                        Call ErrMsg()
                        Exit Sub
                    End If
                End If
            Next j
        Next i

        ' Every check passed: the board is hidden so the pictures can take its place.
        For i = 0 To 24
            txt(i).Visible = False
        Next i

        For i = 0 To 19
            Ylbl(i).Visible = False
            Tlbl(i).Visible = False
        Next i

        Pic1.Visible = True
        Pic2.Visible = True
        Pic3.Visible = True
        Pic4.Visible = True
        Pic5.Visible = True

        ' Repaints the form before the animation keeps the UI thread busy.
        Call Application.DoEvents()

        Dim stream As System.IO.Stream = My.Resources.progres
        Dim player As New System.Media.SoundPlayer(stream)
        ' Play returns immediately, so the sound runs while DanceIcons moves the pictures.
        player.Play()


        Call DanceIcons()

        Pic1.Top = 50
        ' Lines the five pictures up centred; with the form 335 wide and pictures 50 wide they
        ' start at 42, 92, 142, 192 and 242.
        Pic1.Left = ((Me.Width - Pic1.Width * 5) \ 2)
        Pic2.Top = Pic1.Top
        Pic2.Left = ((Me.Width - Pic2.Width * 5) \ 2) + Pic2.Width
        Pic3.Top = Pic1.Top
        Pic3.Left = ((Me.Width - Pic3.Width * 5) \ 2) + Pic3.Width * 2
        Pic4.Top = Pic1.Top
        Pic4.Left = ((Me.Width - Pic4.Width * 5) \ 2) + Pic4.Width * 3
        Pic5.Top = Pic1.Top
        Pic5.Left = ((Me.Width - Pic5.Width * 5) \ 2) + Pic5.Width * 4


        Call Application.DoEvents()
        MsgBox("完成おめでとうございます。今夜は祝杯をあげましょう。" & vbCrLf & "ナンプレ２にも挑戦してください。" & vbCrLf & _
             "ナンプレ２のパスワードは「Mocha」です。", MsgBoxStyle.OkOnly, "ナンプレ１")

        ' The player is disposed only after the message box is closed.
        player.Dispose()

        ' The board comes back with Num untouched, so the solved numbers stay on screen.
        Pic1.Visible = False
        Pic2.Visible = False
        Pic3.Visible = False
        Pic4.Visible = False
        Pic5.Visible = False

        For i = 0 To 24
            txt(i).Visible = True
        Next i

        For i = 0 To 19
            Ylbl(i).Visible = True
            Tlbl(i).Visible = True
        Next i

    End Sub

    ''' <summary>
    ''' Plays the error sound while the message box is open and disposes the player once it is
    ''' closed.
    ''' </summary>
    Private Sub ErrMsg()
        Dim stream As System.IO.Stream = My.Resources._ERROR

        Dim player As New System.Media.SoundPlayer(stream)
        player.Play()

        MsgBox("答えが間違っています。", MsgBoxStyle.OkOnly, "ナンプレ１")
        player.Dispose()
    End Sub

    Private Sub DanceIcons()

        Dim i As Integer

        ' 25 steps of 200 ms make about five seconds, during which the form takes no other input.
        For i = 1 To 25

            ' Each picture gets a random spot, at least 26 from the top; with room 311 and a draw
            ' of 40 the top is 311*40/100 = 124.4, stored as 124.
            Pic1.Top = (Me.Height - Pic1.Height - 26) * oRand.Next(0, 100) / 100
            If Pic1.Top < 26 Then Pic1.Top = 26
            Pic1.Left = (Me.Width - Pic1.Width) * oRand.Next(0, 100) / 100
            Pic2.Top = (Me.Height - Pic2.Height - 26) * oRand.Next(0, 100) / 100
            If Pic2.Top < 26 Then Pic2.Top = 26
            Pic2.Left = (Me.Width - Pic2.Width) * oRand.Next(0, 100) / 100
            Pic3.Top = (Me.Height - Pic3.Height - 26) * oRand.Next(0, 100) / 100
            If Pic3.Top < 26 Then Pic3.Top = 26
            Pic3.Left = (Me.Width - Pic3.Width) * oRand.Next(0, 100) / 100
            Pic4.Top = (Me.Height - Pic4.Height - 26) * oRand.Next(0, 100) / 100
            If Pic4.Top < 26 Then Pic4.Top = 26
            Pic4.Left = (Me.Width - Pic4.Width) * oRand.Next(0, 100) / 100
            Pic5.Top = (Me.Height - Pic5.Height - 26) * oRand.Next(0, 100) / 100
            If Pic5.Top < 26 Then Pic5.Top = 26
            Pic5.Left = (Me.Width - Pic5.Width) * oRand.Next(0, 100) / 100

            ' Lets the new positions paint before the thread sleeps.
            Call Application.DoEvents()

            Call System.Threading.Thread.Sleep(200)

        Next i

    End Sub


    Private Sub ゲームの保存SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ゲームの保存SToolStripMenuItem.Click
        Dim Buf As String
        Dim tate As Integer
        Dim yoko As Integer
        Dim rslt As DialogResult
        Dim fpathname As String

        With SFD
            .FileName = ""
            .Title = "ゲームの保存"
            .Filter = "ナンプレファイル (*.np1)|*.np1"

            .InitialDirectory = My.Application.Info.DirectoryPath
            rslt = SFD.ShowDialog()
            If rslt = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            fpathname = .FileName
        End With

        ' The text is CPtn, then each row as five comma-separated numbers, each followed by a tab;
        ' for example "2", tab, "1,0,3,0,0", tab, and so on.
        Buf = CPtn.ToString & vbTab
        For tate = 0 To 4
            For yoko = 0 To 4
                Buf = Buf & PTN.Num(yoko, tate).ToString
                If yoko <> 4 Then
                    Buf = Buf & ","
                End If
            Next yoko
            Buf = Buf & vbTab
        Next tate

        ' The file is deleted first because WriteAllText is called with append set to True.
        If System.IO.File.Exists(fpathname) Then
            System.IO.File.Delete(fpathname)
        End If

        My.Computer.FileSystem.WriteAllText(fpathname, Buf, True)

    End Sub

    Private Sub 保存したゲームを開くOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存したゲームを開くOToolStripMenuItem.Click
        Dim Buf As String
        Dim tate As Integer
        Dim yoko As Integer
        Dim fname As String
        Dim strAryTate() As String
        Dim strAryYoko() As String
        Dim tpos As Integer
        Dim sg As System.Exception
        Dim oldPtn As Integer = CPtn
        ' oldNum refers to the current array; the ReDim below allocates a new one, so oldNum keeps
        ' the board to put back in the Catch.
        Dim oldNum(,) As Integer = PTN.Num

        With OFD
            .FileName = ""
            .InitialDirectory = My.Application.Info.DirectoryPath
            If (.ShowDialog() = DialogResult.OK) Then
                fname = OFD.FileName
                Buf = My.Computer.FileSystem.ReadAllText(fname)
                If Buf = "" Then
                    Call MsgBox("ファイルの内容が正しくありません。", MsgBoxStyle.OkOnly, "ナンプレ１")
                Else
                    ' Element 0 is the pattern and elements 1 to 5 are the rows. A missing row or
                    ' cell, a value that is not a number, or a pattern number out of range throws
                    ' and ends up in the Catch below, which puts back the game on the board.
                    strAryTate = Split(Buf, vbTab)
                    Try
                        CPtn = Integer.Parse(strAryTate(0))
                        ReDim PTN.Num(4, 4)
                        For tate = 0 To 4
                            strAryYoko = Split(strAryTate(tate + 1), ",")
                            For yoko = 0 To 4
                                PTN.Num(yoko, tate) = Integer.Parse(strAryYoko(yoko))
                            Next yoko
                        Next tate
                        Call InsertPattern()
                        Call TxtClear()
                        ' Shows the loaded numbers, leaving zeros blank as txt_Click does.
                        For tate = 0 To 4
                            For yoko = 0 To 4
                                tpos = tate * 5 + yoko
                                If PTN.Num(yoko, tate) > 0 Then
                                    txt(tpos).Text = PTN.Num(yoko, tate).ToString
                                Else
                                    txt(tpos).Text = ""
                                End If
                            Next yoko
                        Next tate

                        Call InsertPattern()

                    Catch sg
                        CPtn = oldPtn
                        PTN.Num = oldNum
                        MsgBox("ファイルの内容が正しくありません。", MsgBoxStyle.OkOnly, "ナンプレ１")
                    End Try

                End If
            End If
        End With
    End Sub

End Class
