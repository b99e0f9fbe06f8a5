Option Explicit On

Public Interface IColorControl
    ''' <summary>
    ''' Implementers expose a Color and raise ColorChanged with themselves as Sender.
    ''' </summary>
    Property Color() As Color
    Event ColorChanged(ByVal Sender As IColorControl)
End Interface
