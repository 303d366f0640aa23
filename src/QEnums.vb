''' <summary>
''' Named integer choices for readout style, option pages, corners, constraints and dot shapes; most
''' members have explicit values, while OptionPages and ConstraintTypes number from zero in
''' declaration order.
''' </summary>
Public Enum ReadoutTypes
    LengthAngle = 0
    XandY = 1
    ScalePixels = 2
End Enum

Public Enum OptionPages
    General
    Cursors
    Readout
    Base
    Handle
    Rule
End Enum

Public Enum ReadoutLocs
    TopRight = 0
    TopLeft = 1
    BottomLeft = 2
    BottomRight = 3
End Enum

''' <summary>
''' The corner order differs from ReadoutLocs: here TopLeft is 0 and TopRight is 1, so the two
''' enums' values cannot be exchanged directly.
''' </summary>
Public Enum MinimizeLocs
    TopLeft = 0
    TopRight = 1
    BottomRight = 2
    BottomLeft = 3
    Custom = 4
End Enum

Public Enum ConstraintTypes
    None
    Length
    Angle
End Enum

Public Enum EndDotTypes
    SimpleDot = 0
    Crosshairs = 1
    HollowDot = 2
    HalfSquare = 3
End Enum

Public Enum BaseDotTypes
    Standard = 0
    Crosshairs = 1
    Hollow = 2
End Enum

Public Enum DotSetters
    Length = 0
    Angle = 1
    LockLength = 2
    LockAngle = 3
End Enum
