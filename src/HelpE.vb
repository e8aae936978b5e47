' Shows an image in PictureBox1 that the user pans with the arrow keys and zooms with Page Up and
' Page Down. Home or a click on the picture closes the form. x and y hold the box offset and only
' move from 0 toward negative values. x_max and y_max, rebuilt after each zoom, limit how far
' right and down the picture can scroll. Both limits start at 0, so the picture cannot scroll
' right or down until it has been zoomed once.
Imports Microsoft.VisualBasic.FileIO

Public Class Helpe
    ''' <summary>
    ''' x and y are the box's Location. x_max and y_max are how far the box exceeds the form in each
    ''' direction.
    ''' </summary>
    Dim x, y, x_max, y_max As Integer
    Dim stCurrentDir As String

    Private Sub Helpe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub Helpe_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Home Then
            Me.Dispose()
            Me.Close()
        End If

        If e.KeyCode = Keys.Left Then
            ' Steps only when x is at most -10, so x never rises above 0 and the image's left edge
            ' never moves inside the form.
            If x <= -10 Then
                x = x + 10
            End If
            PictureBox1.Location = New Point(x, y)
        End If
        If e.KeyCode = Keys.Right Then
            ' Example: with a form 800 wide and a box 1000 wide, x_max is 200. x steps 0, -10 …
            ' -200 and stops once 200 > 200 fails.
            If Me.Width < PictureBox1.Width AndAlso x_max > Math.Abs(x) Then
                x = x - 10
            End If
            PictureBox1.Location = New Point(x, y)
        End If
        If e.KeyCode = Keys.Up Then
            If y <= -10 Then
                y = y + 10
            End If
            PictureBox1.Location = New Point(x, y)
        End If
        If e.KeyCode = Keys.Down Then
            ' The extra 60 lets the box scroll 60 pixels past the plain height difference. For
            ' example, when y_max is 200, y can reach -260.
            If Me.Height < PictureBox1.Height AndAlso y_max + 60 > Math.Abs(y) Then
                y = y - 10
            End If
            PictureBox1.Location = New Point(x, y)
        End If
        ' StretchImage makes the image follow the new box size. Size rounds the Double results:
        ' 1317 * 1.1 = 1448.7 becomes 1449. The limits are then rebuilt from the new size minus
        ' the form size.
        If e.KeyCode = Keys.PageUp Then
            With PictureBox1
                .SizeMode = PictureBoxSizeMode.StretchImage
                .Size = New System.Drawing.Size(.Size.Width * 1.1, .Size.Height * 1.1)
            End With
            x_max = PictureBox1.Width - Me.Width
            y_max = PictureBox1.Height - Me.Height
        End If
        If e.KeyCode = Keys.PageDown Then
            With PictureBox1
                .SizeMode = PictureBoxSizeMode.StretchImage
                ' Example: 1449 * 0.9 = 1304.1 becomes 1304. Once the box is smaller than the
                ' form, the limits go negative and the width and height checks block right and
                ' down scrolling.
                .Size = New System.Drawing.Size(.Size.Width * 0.9, .Size.Height * 0.9)
            End With
            x_max = PictureBox1.Width - Me.Width
            y_max = PictureBox1.Height - Me.Height
        End If

        ' With Ctrl held, KeyCode is still the plain key, so the matching block above has already
        ' run and this one repeats it. One press therefore moves 20 pixels or zooms twice, and
        ' each step checks its limit again.
        If e.KeyCode = Keys.Left And e.Control = True Then
            If x <= -10 Then
                x = x + 10
            End If
            PictureBox1.Location = New Point(x, y)
        End If

        If e.KeyCode = Keys.Right And e.Control = True Then
            If Me.Width < PictureBox1.Width AndAlso x_max > Math.Abs(x) Then
                x = x - 10
            End If
            PictureBox1.Location = New Point(x, y)
        End If
        If e.KeyCode = Keys.Up And e.Control = True Then
            If y <= -10 Then
                y = y + 10
            End If
            PictureBox1.Location = New Point(x, y)
        End If
        If e.KeyCode = Keys.Down And e.Control = True Then
            If Me.Height < PictureBox1.Height AndAlso y_max + 60 > Math.Abs(y) Then
                y = y - 10
            End If
            PictureBox1.Location = New Point(x, y)
        End If
        If e.KeyCode = Keys.PageUp And e.Control = True Then
            With PictureBox1
                .SizeMode = PictureBoxSizeMode.StretchImage
                .Size = New System.Drawing.Size(.Size.Width * 1.1, .Size.Height * 1.1)
            End With
            x_max = PictureBox1.Width - Me.Width
            y_max = PictureBox1.Height - Me.Height
        End If
        If e.KeyCode = Keys.PageDown And e.Control = True Then
            With PictureBox1
                .SizeMode = PictureBoxSizeMode.StretchImage
                .Size = New System.Drawing.Size(.Size.Width * 0.9, .Size.Height * 0.9)
            End With
            x_max = PictureBox1.Width - Me.Width
            y_max = PictureBox1.Height - Me.Height
        End If


    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click
        ' Clicking the picture ends the form the same way as the Home key.
        Me.Dispose()
        Me.Close()
    End Sub
End Class
