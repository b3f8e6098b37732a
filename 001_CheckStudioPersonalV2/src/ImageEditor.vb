''' <summary>
''' Holds an image being edited together with a resized preview of it, shown in PictureBox1. Setting
''' OldImage also refreshes NewImage through SerializationManager.clone. The flip and rotate menu
''' items change both the displayed image and OldImage in place. The two size boxes drive a preview
''' built afresh from OldImage, with the _constrainedResize flag keeping the boxes from updating
''' each other in a loop. On save, the typed size is applied to OldImage only if it differs from the
''' current size; cancel leaves OldImage as the flips and rotations have already made it.
''' </summary>
Public Class ImageEditor

    ''' <summary>
    ''' Set just before code writes to a size box, so that box's TextChanged handler clears it and
    ''' returns instead of recomputing and previewing again.
    ''' </summary>
    Dim _constrainedResize As Boolean = False
    Dim _oldImage As Image
    Dim _newImage As Image
    Dim _previewImage As Image
    Public Property OldImage() As Image
        Get
            Return _oldImage
        End Get
        Set(ByVal value As Image)
            _oldImage = value
            ' Each assignment to OldImage, including the one on save, also replaces NewImage.
            NewImage = SerializationManager.clone(OldImage)

        End Set
    End Property
    Public Property NewImage() As Image
        Get
            Return _newImage
        End Get
        Set(ByVal value As Image)
            _newImage = value

        End Set
    End Property

    Private Sub HorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HorizontalToolStripMenuItem.Click
        'Flip the image horizontally
        PictureBox1.Image.RotateFlip(RotateFlipType.RotateNoneFlipX)
        ' The picture box and OldImage are both transformed, so later previews built from OldImage
        ' keep the flip.
        OldImage.RotateFlip(RotateFlipType.RotateNoneFlipX)
        PictureBox1.Refresh()
    End Sub

    Private Sub VerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerticalToolStripMenuItem.Click
        'Flip the image vertically
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate180FlipX)
        ' Rotating 180 degrees and then flipping along X gives a vertical flip.
        OldImage.RotateFlip(RotateFlipType.Rotate180FlipX)
        PictureBox1.Refresh()

    End Sub


    Private Sub DegreesClockwiseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DegreesClockwiseToolStripMenuItem.Click
        'Rotate the image by 90 Degrees
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
        OldImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
        ' A quarter turn trades width for height, so the size boxes are swapped to match.
        SwapSizeBoxes()
        PictureBox1.Refresh()
    End Sub

    Private Sub DegreesCounterclockwiseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DegreesCounterclockwiseToolStripMenuItem.Click
        'Rotate the image by 90 Degrees
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate270FlipNone)
        OldImage.RotateFlip(RotateFlipType.Rotate270FlipNone)
        SwapSizeBoxes()
        PictureBox1.Refresh()
    End Sub


    Private Sub DegreesClockwiseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DegreesClockwiseToolStripMenuItem1.Click
        'Rotate the image by 180 Degrees
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate180FlipNone)
        OldImage.RotateFlip(RotateFlipType.Rotate180FlipNone)
        PictureBox1.Refresh()
    End Sub


    Private Sub DegressCounterclockwiseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DegressCounterclockwiseToolStripMenuItem.Click
        'Rotate the image by 180 Degrees
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate180FlipNone)
        OldImage.RotateFlip(RotateFlipType.Rotate180FlipNone)
        PictureBox1.Refresh()
    End Sub


    Private Sub WidthChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        If _constrainedResize = False Then
            ' CInt below throws on non-numeric text, so nothing happens until both boxes hold
            ' numbers.
            If IsNumeric(ToolStripTextBox2.Text) = False Or IsNumeric(ToolStripTextBox1.Text) = False Then Exit Sub
            If ToolStripButton1.Checked Then
                If IsNumeric(ToolStripTextBox1.Text) Then
                    _constrainedResize = True
                    ' With aspect lock on, a 400x200 image and a typed width of 100 give a height
                    ' of CInt(200 / 400 * 100) = 50.
                    ToolStripTextBox2.Text = CInt(OldImage.Height / OldImage.Width * CInt(ToolStripTextBox1.Text))
                End If
            End If
            If IsNumeric(ToolStripTextBox1.Text) And IsNumeric(ToolStripTextBox2.Text) Then
                ' The preview is always resized from OldImage and not from the last preview, so
                ' repeated edits do not lose quality one after another.
                SetPreview(ResizeImage(OldImage, New Size(CInt(ToolStripTextBox1.Text), CInt(ToolStripTextBox2.Text))))
                PictureBox1.Refresh()
            End If
        Else
            _constrainedResize = False
        End If
    End Sub

    Private Sub HeightChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.TextChanged
        If _constrainedResize = False Then
            If IsNumeric(ToolStripTextBox2.Text) = False Or IsNumeric(ToolStripTextBox1.Text) = False Then Exit Sub
            If ToolStripButton1.Checked Then
                If IsNumeric(ToolStripTextBox2.Text) Then
                    _constrainedResize = True
                    ' The reverse ratio: a 400x200 image with a typed height of 50 gives a width
                    ' of CInt(400 / 200 * 50) = 100.
                    ToolStripTextBox1.Text = CInt(OldImage.Width / OldImage.Height * CInt(ToolStripTextBox2.Text))
                End If
            End If
            If IsNumeric(ToolStripTextBox1.Text) And IsNumeric(ToolStripTextBox2.Text) Then
                SetPreview(ResizeImage(OldImage, New Size(CInt(ToolStripTextBox1.Text), CInt(ToolStripTextBox2.Text))))
                PictureBox1.Refresh()
            End If
        Else
            _constrainedResize = False
        End If
    End Sub
    Private Function ResizeImage(ByVal img As Image, ByVal newSize As Size) As Image
        Dim b As Bitmap = New Bitmap(img)
        Dim newBitMap As New Bitmap(newSize.Width, newSize.Height)

        Dim q As Graphics = Graphics.FromImage(newBitMap)
        ' The source is stretched to one pixel more than the target in each direction.
        q.DrawImage(b, 0, 0, newBitMap.Width + 1, newBitMap.Height + 1)
        q.Dispose()
        b.Dispose()

        ' The caller owns the returned bitmap and is responsible for disposing it.
        Return newBitMap
    End Function

    Private Sub SetPreview(ByVal img As Image)
        Dim previous As Image = _previewImage
        PictureBox1.Image = img
        _previewImage = img
        ' The old preview is disposed only after the picture box has been pointed at the new one,
        ' so the box never paints a disposed image. On the first call there is no previous
        ' preview.
        If previous IsNot Nothing Then previous.Dispose()
    End Sub

    Private Sub SwapSizeBoxes()
        Dim w As String = ToolStripTextBox1.Text
        ' Equal texts would raise no TextChanged event, which would leave the flag set, so the
        ' method returns early.
        If w = ToolStripTextBox2.Text Then Exit Sub
        _constrainedResize = True
        ToolStripTextBox1.Text = ToolStripTextBox2.Text
        _constrainedResize = True
        ToolStripTextBox2.Text = w
    End Sub

    Private Sub saveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveBut.Click
        ' CInt throws on other text, so the size is only applied when both boxes hold numbers.
        If IsNumeric(ToolStripTextBox1.Text) AndAlso IsNumeric(ToolStripTextBox2.Text) AndAlso (Not (OldImage.Size.Width = CInt(ToolStripTextBox1.Text)) Or Not (OldImage.Size.Height = CInt(ToolStripTextBox2.Text))) Then
            ' The resize starts from OldImage and not from the preview, then the setter also
            ' resets NewImage.
            OldImage = ResizeImage(OldImage, New Size(CInt(ToolStripTextBox1.Text), CInt(ToolStripTextBox2.Text)))

        End If
        Me.Close()
    End Sub

    Private Sub cancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelBut.Click
        ' Only a pending resize is dropped; flips and rotations have already changed OldImage.
        Me.Close()
    End Sub
End Class
