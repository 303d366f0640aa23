''' <summary>
''' Holds one shared integer array, which stays Nothing until assigned.
''' </summary>
Module UColors
    Public UserQColors() As Integer
End Module
