' Defines two move kinds, MoveTo as 0 and MoveBy as 1.
Namespace QEvents

    Public Enum MoveTypes
        MoveTo = 0
        MoveBy = 1
    End Enum

End Namespace
