' Event arguments that hand a control collection to an event's handlers.
Imports System.Windows.Forms

Public Class NavigatorEventArgs
    Inherits EventArgs
    Public Property Controls() As Control.ControlCollection

End Class
