Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Opens the window as the program does, reads its cells and clues, and answers its modal boxes.
Module Ui

    Function Open() As frmNumPla1
        Dim f As New frmNumPla1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' A private field of owner or of its base classes, such as the form's txt, Ylbl, Tlbl or CPtn.
    Function Field(ByVal owner As Object, ByVal name As String) As Object
        Dim t = owner.GetType()
        Do Until t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

    ' An array of the module PTN, such as Num, PtnY or PtnT.
    Function Ptn(ByVal name As String) As Integer(,)
        Return GetType(frmNumPla1).Assembly.GetType("ナンプレ１.PTN").GetField(name).GetValue(Nothing)
    End Function

    ' The clues shown on the form are those of pattern CPtn, blank where the clue is 0.
    Sub AssertClues(ByVal f As frmNumPla1)
        Dim c As Integer = Field(f, "CPtn")
        Dim Ylbl() As Label = Field(f, "Ylbl"), Tlbl() As Label = Field(f, "Tlbl")
        For n = 0 To 19
            Assert.Equal(If(Ptn("PtnY")(c, n) = 0, "", Ptn("PtnY")(c, n).ToString), Ylbl(n).Text)
            Assert.Equal(If(Ptn("PtnT")(c, n) = 0, "", Ptn("PtnT")(c, n).ToString), Tlbl(n).Text)
        Next
    End Sub

    ' Clicks each cell, row by row, as many times as its digit in rows, such as "53142 15234 ...".
    Sub Enter(ByVal f As frmNumPla1, ByVal rows As String)
        Dim txt() As TextBox = Field(f, "txt")
        Dim digits = rows.Replace(" ", "")
        For i = 0 To 24
            For n = 1 To Val(digits(i))
                GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt(i), {EventArgs.Empty})
            Next
        Next
    End Sub

    ' The item of the ゲーム menu whose text starts with text.
    Function Menu(ByVal f As frmNumPla1, ByVal text As String) As ToolStripMenuItem
        Dim game As ToolStripMenuItem = f.MainMenuStrip.Items(0)
        Return game.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(item) item.Text.StartsWith(text))
    End Function

    ' Presses keys as a shortcut of the form.
    Sub Press(ByVal f As frmNumPla1, ByVal keys As Keys)
        GetType(Form).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Message.Create(f.Handle, 0, IntPtr.Zero, IntPtr.Zero), keys})
    End Sub

    ' Runs action and returns the text of each message box that it shows. Each box is closed, after
    ' seen (if given) has looked at the form behind it. A file dialog of f that opens is given path
    ' and its Save or Open button, or its Cancel button when path is Nothing.
    Function Messages(ByVal action As Action, Optional ByVal seen As Action = Nothing,
                      Optional ByVal f As frmNumPla1 = Nothing, Optional ByVal path As String = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   If text IsNot Nothing AndAlso box.Visible Then
                                       texts.Add(text.GetValue(box))
                                       If seen IsNot Nothing Then seen()
                                       box.Close()
                                   End If
                               Next
                               If f Is Nothing Then Return
                               For Each dialog In {Field(f, "_SFD"), Field(f, "_OFD")}
                                   If Field(dialog, "form") IsNot Nothing AndAlso Field(dialog, "form").Visible Then
                                       Field(dialog, "fileNameComboBox").Text = path
                                       Field(dialog, If(path Is Nothing, "cancelButton", "openSaveButton")).PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Return texts
    End Function

End Module
