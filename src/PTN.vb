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
    Public PtnY(,) As Integer = { _
        {0, 0, 6, 0, 6, 0, 6, 0, 0, 0, 0, 9, 3, 0, 0, 0, 0, 6, 0, 4}, _
        {8, 0, 0, 0, 0, 7, 0, 7, 0, 0, 0, 0, 0, 0, 0, 0, 6, 7, 0, 0}, _
        {9, 0, 0, 5, 0, 0, 4, 5, 4, 0, 0, 0, 0, 0, 6, 9, 0, 0, 0, 0}, _
        {7, 0, 6, 0, 5, 0, 7, 0, 0, 0, 0, 0, 0, 9, 0, 0, 3, 0, 7, 0}, _
        {0, 0, 7, 6, 0, 7, 8, 7, 0, 0, 0, 0, 7, 0, 0, 0, 7, 0, 0, 0}}
    Public PtnT(,) As Integer = { _
        {0, 0, 0, 0, 0, 0, 0, 0, 6, 0, 5, 0, 4, 0, 0, 0, 0, 5, 0, 5}, _
        {6, 0, 0, 0, 6, 0, 9, 0, 0, 5, 0, 5, 7, 0, 0, 0, 0, 9, 0, 0}, _
        {0, 7, 0, 0, 0, 6, 5, 0, 0, 0, 0, 0, 0, 0, 7, 0, 0, 0, 7, 0}, _
        {0, 7, 0, 0, 5, 0, 0, 0, 8, 0, 0, 0, 5, 0, 5, 0, 0, 0, 0, 0}, _
        {0, 0, 0, 7, 0, 0, 7, 0, 0, 0, 6, 0, 0, 0, 4, 0, 0, 0, 7, 0}}

End Module
