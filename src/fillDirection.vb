''' <summary>
''' The fill direction codes that a field's FillDirection holds.
''' </summary>
Public Enum fillDirection
    left = 0
    right = 1
    both = 2
End Enum
