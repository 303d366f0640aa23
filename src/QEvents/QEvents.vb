' Event argument types for repainting and for moving an end dot or the base point. The move
' arguments carry a target point and a move kind that defaults to MoveTo.
Option Strict On

Namespace QEvents

  Public Class PaintEventArgs
    Inherits System.Windows.Forms.PaintEventArgs

    Public Sub New(ByVal e As System.Windows.Forms.PaintEventArgs, Optional ByVal sMessage As String = "")
      ' Reuses the incoming event's Graphics and clip rectangle, so drawing with these arguments
      ' goes to the same surface as the original paint event.
      MyBase.New(e.Graphics, e.ClipRectangle)
      _message = sMessage
    End Sub

    Private _message As String
    Public Property Message() As String
      Get
        Return _message
      End Get
      Set(ByVal value As String)
        _message = value
      End Set
    End Property
  End Class

  Public Class MoveDotEventArgs
    Inherits System.EventArgs

    Public Sub New(ByVal d As EndDot, ByVal p As Point, Optional ByVal moveType As MoveTypes = MoveTypes.MoveTo)
      MyBase.New()

      _point = p
      _targetdot = d
      _moveto = moveType
    End Sub

    Private _point As Point
    Private _priority As Boolean
    Private _targetdot As EndDot
    Private _moveto As MoveTypes

    Public ReadOnly Property MoveType() As MoveTypes
      Get
        Return _moveto
      End Get
    End Property

    ''' <summary>
    ''' NewPoint and Target are writable, so any code holding these arguments can redirect the
    ''' move's point or its dot after construction.
    ''' </summary>
    Public Property NewPoint() As Point
      Get
        Return _point
      End Get
      Set(ByVal value As Point)
        _point = value
      End Set
    End Property

    Public Property Target() As EndDot
      Get
        Return _targetdot
      End Get
      Set(ByVal value As EndDot)
        _targetdot = value
      End Set
    End Property

  End Class


  Public Class BaseMoveEventArgs
    Inherits System.EventArgs

    Public Sub New(ByVal p As Point, Optional ByVal moveType As MoveTypes = MoveTypes.MoveTo)
      MyBase.New()

      _point = p
      _moveto = moveType
    End Sub

    Private _point As Point
    Private _priority As Boolean
    Private _moveto As MoveTypes

    Public ReadOnly Property MoveType() As MoveTypes
      Get
        Return _moveto
      End Get
    End Property

    ''' <summary>
    ''' Unlike the dot variant, this names no target, and only the point is writable.
    ''' </summary>
    Public Property NewPoint() As Point
      Get
        Return _point
      End Get
      Set(ByVal value As Point)
        _point = value
      End Set
    End Property

  End Class

End Namespace
