''' <summary>
''' Two borderless, always-on-top forms that use pixel-level drawing rather than standard borders.
''' FormDemo sets white as its transparency key, so when it is activated it paints everything
''' outside a rounded outline white. Only that outline shape stays visible, and its link label opens
''' the page in the default browser. FormDisappearing paints a rounded box in the caller-chosen
''' colorselection and starts a 50 ms timer. After about two seconds the timer fades the form out,
''' then closes it. Callers must set colorselection before the form loads, because Load and Paint
''' both read it.
''' </summary>
Public Class FormDemo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub FormDemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LinkLabel1.Text = url
        Label1.Text = "This is a DEMO version.  At your earliest convenience, please purchase a license or un-install the program."
        Me.FormBorderStyle = FormBorderStyle.None

        ' Any white pixel becomes see-through. The Activated handler relies on this when it fills
        ' the area outside the outline with white.
        Me.TransparencyKey = Color.White

        Me.TopMost = True
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        'activate browser 
        Dim helpproc As New Process
        ' The link text is handed to the desktop's opener, xdg-open, as a web address, so the
        ' default browser opens it. Close releases only the Process object.
        helpproc.StartInfo.FileName = "xdg-open"
        helpproc.StartInfo.Arguments = """http://" & LinkLabel1.Text & """"
        helpproc.Start()
        helpproc.Close()
    End Sub

    Private Sub FormDemo_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Lets pending messages process before drawing with CreateGraphics. The drawing is redone
        ' each time the form is activated.
        Application.DoEvents()
        'make a border around the form, but let the middle be transparent 
        Dim g As Graphics
        Dim rinner As Drawing2D.GraphicsPath
        Dim r As Region
        Dim showreceiptline As Integer
        Dim p As Pen


        Dim rectangle1 As New Rectangle(0, 0, Me.Width, Me.Height)
        r = New Region(rectangle1)
        rinner = New Drawing2D.GraphicsPath

        Dim wid, hei As Integer


        ' wid and hei are the half-size constants that place the outline's right and bottom edges.
        ' With 240 and 80, the box spans x 4 to 276 and y 36 to 148, and its corners have a radius
        ' of 16.
        wid = 240 'half width 

        hei = 80 'half height 

        showreceiptline = 0


        'go around the page 
        rinner.AddLine(20, 36, 50, 36) 'top left corner 

        ' With showreceiptline at 0 the top edge stays straight. The bottom branch below then adds
        ' a pointer from x 70 down to y = hei + 100 = 180 and back to x 50.
        If showreceiptline = 0 Then
            rinner.AddLine(50, 36, 70, 36) 'top middle 

        Else

            rinner.AddLine(50, 36, 50, 4)
            rinner.AddLine(50, 4, 70, 36)

        End If

        rinner.AddLine(70, 36, wid + 20, 36) 'top middle 

        rinner.AddArc(wid + 4, 35, 32, 32, 270, 90) 'top right corner 

        rinner.AddLine(wid + 36, 52, wid + 36, hei + 52)
        rinner.AddArc(wid + 4, hei + 36, 32, 32, 0, 90) 'right down 

        rinner.AddLine(wid + 20, hei + 68, 70, hei + 68) 'bottom middle 

        If showreceiptline = 1 Then


            rinner.AddLine(70, hei + 68, 50, hei + 68)
        Else
            rinner.AddLine(70, hei + 68, 70, hei + 100)
            rinner.AddLine(70, hei + 100, 50, hei + 68)
        End If
        rinner.AddLine(50, hei + 68, 20, hei + 68) 'bottom left 

        rinner.AddArc(3, hei + 36, 32, 32, 90, 90) 'down left 

        rinner.AddLine(4, hei + 52, 4, 52)
        rinner.AddArc(3, 35, 32, 32, 180, 90) 'up left 


        ' r becomes the full form rectangle minus the outline. Filling r with white makes
        ' everything outside the shape transparent.
        r.Exclude(rinner) 'remove the transp area 

        g = Me.CreateGraphics()
        p = New Pen(Color.Gray, 2)
        g.DrawPath(p, rinner)
        ' The fill only covers the region outside the path, so the gray 2-pixel outline drawn just
        ' before remains visible.
        g.FillRegion(Brushes.White, r)
        g.Dispose()
        rinner.Dispose()
        r.Dispose()

        Application.DoEvents()
        ' Reasserting TopMost and focus after drawing keeps the notice in front of other windows.
        Me.TopMost = True
        Application.DoEvents()
        Me.Focus()

    End Sub

    Private Sub ButtonDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
        Dim msg As String
        msg = "The trial is now expiring.  The trial version is valid for databases up to 500 records.  Once you exceed this limit, a part of the displayed image is covered.  You should now un-install the trial software or purchase a license.  Licenses can be purchased online at " & url & " and at various distributors. "
        msg = msg & vbCrLf & vbCrLf & "The licensed version also allows you to convert TIFF files to PDF files. Please visit www.vendor.example for more information and for other software products."

        MessageBox.Show(msg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Class

Public Class FormDisappearing

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim counter As Integer
    Public colorselection As System.Drawing.Color

    ''' <summary>
    ''' At 50 ms per tick, the fade starts after tick 40, about 2 s in. Ticks 41 to 60 lower Opacity
    ''' by 0.05 twenty times, which adds up to 1.0. Close is called from tick 61, about 3 s in.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        counter = counter + 1
        If counter > 40 Then
            Me.Opacity = Me.Opacity - 0.05
        End If
        If counter > 60 Then
            Try
                Me.Close()
            Catch ex As Exception

            End Try


        End If
    End Sub

    Private Sub FormDisappearing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
        ' The interval must stay 50 for the tick counts above to give roughly two seconds of
        ' display and one second of fading.
        Timer1.Interval = 50

        ' The label uses the same color as the painted box so it blends into it.
        Me.Label1.BackColor = Me.colorselection
    End Sub

    Private Sub FormDisappearing_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim r As New Drawing2D.GraphicsPath
        Dim p As Pen
        Dim a, marginless, marginright, margintop, b As Integer

        p = New Pen(Color.Black, 1)

        marginless = 1
        marginright = 16

        margintop = 1

        a = 144

        ' a and b size the rounded box. With a = 144, b = 28 and 32-pixel arcs, the box spans x 1
        ' to 177 and y 1 to 61.
        b = 28 'half height 

        Dim g As Graphics = CreateGraphics()

        r.AddLine(marginright + marginless, margintop, a + marginright + marginless, margintop)

        'top right corner 
        r.AddArc(a + marginless, margintop, 32, 32, 270, 90)

        ' The GraphicsPath joins each arc to the previous segment with a straight line, which
        ' creates the right, bottom and left edges.
        r.AddArc(a + marginless, b + margintop, 32, 32, 0, 90)


        r.AddArc(marginless, b + margintop, 32, 32, 90, 90)


        r.AddArc(marginless, margintop, 32, 32, 180, 90)

        ' Anti-aliasing smooths the arcs against the form background.
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        g.DrawPath(p, r)
        Dim brush As New SolidBrush(Me.colorselection)
        g.FillPath(brush, r)

        brush.Dispose()
        r.Dispose()
        p.Dispose()
        g.Dispose()

    End Sub
End Class
