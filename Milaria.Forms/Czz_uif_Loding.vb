' Shows an animated loading image that can be dragged with the left mouse button and closes itself
' when asked. Load starts ImageAnimator on the loading3 resource, and each frame change
' invalidates PictureBox1. PictureBox1's Paint handler then advances and draws the frame while
' formLoding is True. SetformLoding only clears that flag; the form actually closes on the next
' paint of PictureBox1, and closing stops the animation. For dragging, MouseDown stores the
' negated press offset, and each MouseMove shifts Location by how far the pointer has moved from
' that press point.
Partial Public Class Czz_uif_Loding

    Private bit As Bitmap
    Public formLoding As Boolean = True
    Private mCurrentPosition As Point = New Point(0, 0)
    Public Sub New()


        InitializeComponent()

    End Sub
    '폼 드레그
    Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Location = New System.Drawing.Point(Location.X + (mCurrentPosition.X + e.X), Location.Y + (mCurrentPosition.Y + e.Y))
        End If
        MyBase.OnMouseMove(e)
    End Sub
    Private Sub Panel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mCurrentPosition = New Point(0 - e.X, 0 - e.Y)
        End If
        MyBase.OnMouseDown(e)
    End Sub
    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bit = My.Resources.loading3
        formLoding = True
        ImageAnimator.Animate(bit, AddressOf OnFrameChanged)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)   ' 더블버퍼
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
    End Sub
    Private Sub OnFrameChanged(ByVal sender As Object, ByVal e As EventArgs)
        PictureBox1.Invalidate()
    End Sub
    Private Sub Form3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ImageAnimator.StopAnimate(bit, AddressOf OnFrameChanged)
        formLoding = False
    End Sub
    Private Sub pnlLoding_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        If formLoding Then
            ImageAnimator.UpdateFrames()
            e.Graphics.DrawImage(bit, New Point(0, 0))
            MyBase.OnPaint(e)
        Else
            Me.Close()
        End If
    End Sub
    Public Sub SetformLoding()
        formLoding = False
    End Sub


End Class
