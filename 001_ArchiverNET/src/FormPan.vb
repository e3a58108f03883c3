''' <summary>
''' Draws a blue square frame on a thumbnail to mark the part of the page frmViewer shows, and
''' dragging that frame scrolls the viewer. Mouse-down records the start point, each left-button
''' move rebuilds the frame from the committed offset xx2, yy2 plus the drag distance and moves
''' frmViewer.PictureBox2 by it scaled with rat and rat2, and mouse-up commits the new offset.
''' </summary>
Public Class FormPan
    Dim g As Graphics 'draws on the thumbnail
    Dim P As Pen
    Dim R As Rectangle 'the part of the page the viewer shows, on the thumbnail
    Dim xx, yy As Integer 'where the drag started

    Public Sub New()
        InitializeComponent()
        AddHandler PictureBox1.MouseMove, AddressOf PictureBox1_MouseMove
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Try
            If sq = 0 Then
                Me.Visible = False
                Exit Sub
            End If
            g.DrawRectangle(P, R)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Picturebox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Try
            If sq = 0 Then
                Me.Visible = False
                Exit Sub
            End If
            g.DrawRectangle(P, R)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        xx = e.X
        yy = e.Y
    End Sub
    ''' <summary>
    ''' Dragging moves the frame over the thumbnail and the viewer's picture with it.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Or sq = 0 Then Exit Sub
        ' The position is clamped at zero: with xx2 = 10, dragging from x 50 to x 30 gives 30 - 50
        ' + 10 = -10, so the frame sits at 0.
        R = New Rectangle(Math.Max(0, e.X - xx + xx2), Math.Max(0, e.Y - yy + yy2), sq, sq)
        PictureBox1.Refresh()
        suspend = True
        ' The picture moves opposite to the frame, and suspend is True only while both moves run.
        frmViewer.PictureBox2.Left = -R.X * rat
        frmViewer.PictureBox2.Top = -R.Y * rat2
        suspend = False
    End Sub

    Private Sub FormPan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        PictureBox1.Width = 146
        PictureBox1.Height = 146
        Me.Width = 150
        Me.Height = 180
        Me.Left = 12
        Me.Top = 120

        g = PictureBox1.CreateGraphics()
        P = New Pen(System.Drawing.Color.Blue, 2)

    End Sub
    Private Sub FormPan_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Visible = False
        ' Cancelling keeps the form alive so it can be shown again.
        e.Cancel = True
    End Sub
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        ' The sum is not clamped here, so the checks below reset a negative offset to 0 and align
        ' the viewer with the page edge.
        xx2 = e.X - xx + xx2
        yy2 = e.Y - yy + yy2

        If xx2 < 1 Then
            xx2 = 0 : frmViewer.PictureBox2.Left = 0
        End If
        If yy2 < 1 Then
            yy2 = 0 : frmViewer.PictureBox2.Top = 0
        End If

    End Sub
End Class
