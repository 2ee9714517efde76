Module functions

    Sub initializeGrid()
        'set individual cell values
        ' AND create new cells in array
        For row As Integer = 1 To 9
            For col As Integer = 1 To 9
                ' Only indices 1 to 9 are filled, so row 0 and column 0 of c_cells stay Nothing.
                c_cells(row, col) = New cell
                c_cells(row, col).row = row
                c_cells(row, col).col = col
                c_cells(row, col).val = 0
            Next
        Next
    End Sub

End Module
