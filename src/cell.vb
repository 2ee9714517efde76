Public Class cell
	Private number As Integer
	''' <summary>
	''' An upper bound of 9 gives ten slots, indexed 0 to 9.
	''' </summary>
	Private possibilities(9) As Integer
	Private image As Image
	Private rowVal As Long
	Private colVal As Long
	Private xpos As Long
	Private ypos As Long

	Public Property val() As Integer
		Get
			Return number
		End Get
		Set(ByVal Value As Integer)
			number = Value
		End Set
	End Property
	Public ReadOnly Property x() As Long
		Get
			Return xpos
		End Get
	End Property
	Public ReadOnly Property y() As Long
		Get
			Return ypos
		End Get
	End Property
	Public Property row() As Integer
		'
		' note : cell contains row column values
		' to preserve programer sanity
		' the row is the 0-8 
		'
		' the x and y properties are when the above is translated on to the screen 0-899
		Get
			Return rowVal
		End Get
		Set(ByVal Value As Integer)
			rowVal = Value
			' Row sets the vertical screen position at 100 pixels per row, so row 3 gives ypos
			' 300.
			ypos = row * 100
		End Set
	End Property
	Public Property col() As Integer
		Get
			Return colVal
		End Get
		Set(ByVal Value As Integer)
			colVal = Value
			' Column sets the horizontal position, so column 8 gives xpos 800.
			xpos = colVal * 100
		End Set
	End Property
End Class
