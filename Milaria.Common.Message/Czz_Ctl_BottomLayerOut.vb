' A form that remembers each location assigned through its Location property and applies it again
' on Load, so a position set before Show is restored once the form loads.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class Czz_Ctl_BottomLayerOut

    ''' <summary>
    ''' Last value passed to the Location setter; the Load handler reads it.
    ''' </summary>
    Private SetLocation As System.Drawing.Point

    <EditorBrowsable(EditorBrowsableState.Always), Browsable(True), Bindable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overloads Property Location() As System.Drawing.Point
        Get
            Return MyBase.Location
        End Get
        Set(ByVal value As System.Drawing.Point)
            MyBase.Location = value
            SetLocation = value
        End Set
    End Property

    Private Sub Czz_Ctl_BottomLayerOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = Me.SetLocation
    End Sub
End Class
