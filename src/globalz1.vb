Module globalz1
    ''' <summary>
    ''' A VB bound is the upper index, so each 9,9 array is 10 by 10 with indices 0 to 9.
    ''' </summary>
    Public c_cells(9, 9) As cell
    Public grid(9, 9) As square
    ''' <summary>
    ''' The text grid is written one row and one column ahead of grid: grid(2,5) maps to cells(3,6).
    ''' </summary>
    Public cells(50, 50) As String
    Public solution(9, 9) As Integer
    Public possible(9, 9) As String
    'how long its taken!
    Public elapsedTime As Long
    Public freeTIME As Long = 1
    'globals for minis
    Public DISPLAYMINIS As Boolean = False
    ''' <summary>
    ''' Eleven slots, 0 to 10. The click handlers show, hide and move only 0 to 9.
    ''' </summary>
    Public minis(10) As miniSquare
    ''' <summary>
    ''' With no declared type these are Object, so arithmetic on them is late-bound.
    ''' </summary>
    Public sizee = 42
    Public gapee = 3
    Public characterSet As Integer = 1
    Public flashing As Boolean = False
    Public currentpage As Integer = 0
    Public characterOffset As Integer = 0
    Public generating As Boolean = True
    'work out system state at any point by calculating product
    '1 => mouse button does the selection ( displays the pellets and enables the slap )
    '2 => slap button
    Public slapper As Integer
    Public slapx As Integer
    Public slapy As Integer
    Public slapval As Integer
    'PLAYER has decided he doesn't like the grid as is, - wants to edit the grid
    Public shitHappened As Boolean
    'game thinking cap is on
    Public busy As Boolean
    Public difficultyLevel As Integer
    'play board cell is clicked
    Public XCLICKED As Integer, YCLICKED As Integer
    Public registered As Boolean = False
    Public putIN As Boolean

    'this will contain number of solutions to the puzzle. if 0 - then not solvable.
    Public numsolns As Long
    '''<summary>
    ''' this contains the images that make up the photos
    ''' </summary>
    Public photos As ImageList
    Public toughness(60) As String, thought(11) As String
End Module
