' Event argument types that carry a form's opening parameters and active control, and a closing
' return value.
Imports System.Windows.Forms

Public Class LoadingActionEventArgs
    Inherits EventArgs

    Public Property Parameters() As Object()
    Public Property ActiveControl() As Control
End Class


Public Class ClosingActionEventArgs
    Inherits EventArgs

    Public Property ReturnValue() As Object
End Class
