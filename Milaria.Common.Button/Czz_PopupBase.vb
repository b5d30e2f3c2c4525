''' <summary>
''' Provides a popup form that the user drags by its top panel or title label and dismisses with
''' Escape; a mouse-down records the press point, and each left-button move shifts the form by the
''' cursor's travel.
''' </summary>
Public Class Czz_PopupBase

    ''' <summary>
    ''' Negated press point, in the coordinates of whichever control was pressed.
    ''' </summary>
    Private mCurrentPosition As Point

    Public Sub New()
        InitializeComponent()
        AddHandler pnlTop.MouseDown, AddressOf pnlTop_MouseDown
        AddHandler labTitle.MouseDown, AddressOf labTitle_MouseDown
    End Sub

    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        ' Adding this negated offset to the current cursor point gives the travel: pressed at
        ' (10,5), now at (14,7), so the form moves by (4,2).
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' 왼쪽 버튼 드래그 시 폼 이동
            Me.Location = New Point(Me.Location.X + (mCurrentPosition.X + e.X), Me.Location.Y + (mCurrentPosition.Y + e.Y))
        End If
        ' Passes the move on to the form's own MouseMove.
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub pnlTop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' 드래그 시작 위치 저장
        mCurrentPosition = New Point(-e.X, -e.Y)
    End Sub

    Private Sub labTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        mCurrentPosition = New Point(-e.X, -e.Y)
    End Sub

    Private Sub labTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles labTitle.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' 왼쪽 버튼 드래그 시 폼 이동
            Me.Location = New Point(Me.Location.X + (mCurrentPosition.X + e.X), Me.Location.Y + (mCurrentPosition.Y + e.Y))
        End If
        MyBase.OnMouseMove(e)
    End Sub

    '''<summary>
    ''' 폼 종료 이벤트
    ''' Date : 2013-11-05
    ''' Memo : ESC 키에 의한 폼 종료 이벤트
    '''</summary>
    Private Sub Czz_PopupBase_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape disposes the form rather than hiding it.
        If (e.KeyCode = Keys.Escape) Then Me.Dispose()
    End Sub

End Class
