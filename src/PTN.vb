Module PTN

    ' Num(column, row) is the digit in each cell, 0 when blank. Yoko(gap, row) and Tate(column, gap)
    ' are the clues of the current pattern, and DupFlag marks the digits already seen in a line.
    Public Num(,) As Integer
    Public Yoko(,) As Integer
    Public Tate(,) As Integer
    Public DupFlag() As Integer

    ' The five patterns, CPtn 0 to 4. PtnY(CPtn, row*4 + gap) is the sum of the cells at columns gap
    ' and gap+1 of a row, PtnT(CPtn, gap*5 + column) the sum of the cells at rows gap and gap+1 of a
    ' column, 0 where no clue is shown.
    Public PtnY(4, 19) As Integer
    Public PtnT(4, 19) As Integer

End Module
