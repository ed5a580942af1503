' Lets the user drag a rectangle over a frozen capture of the primary screen, then either saves
' that region as a PNG or, by default, enlarges it, runs the bundled tesseract program on it and
' keeps the recognized text in TextOutput. Shoot must be called first: it captures the screen into
' Img, shows it full-screen in the picture box and records which caller ("Form1" or "Form2") to
' notify. The mouse handlers then share the selection fields and the GraphicsLayer drawn on the
' picture box. After a capture, and also when Escape cancels, the caller's FinishScreenshot runs
' and the form hides.
Option Strict On
Option Explicit On

Imports System.IO

Public Class ShotSelector
    ''' <summary>
    ''' StartX/StartY hold where the drag began, X1/Y1 the selection's top-left corner and
    ''' RWidth/RHeight its size, kept at least 1 so the bitmaps made in MouseUp are never
    ''' zero-sized.
    ''' </summary>
    Private StartX, StartY, X1, Y1, RWidth, RHeight As Integer
    Private MouseActive As Boolean = False
    Private Origin As String = ""
    Private GJustScreenshot As Boolean
    Private GraphicsLayer As Graphics
    ''' <summary>
    ''' Multiplies the selected region's width and height before OCR; with the default 2, a 100×40
    ''' selection becomes a 200×80 image. Plain screenshots use 1 instead.
    ''' </summary>
    Public Scaling As Integer = 2
    ''' <summary>
    ''' Sized once to the primary screen when the form is created, and every capture copies exactly
    ''' this size.
    ''' </summary>
    Private Img As New Bitmap(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
    Public TextOutput As String = ""

    Public Sub New()
        '
        ' This is required by the Windows Form Designer
        '
        InitializeComponent()
    End Sub
    Public Sub Shoot(ByVal Originator As String, Optional ByVal JustScreenshot As Boolean = False)
        GJustScreenshot = JustScreenshot
        TextOutput = ""

        ' Even a plain screenshot needs the tesseract plugin folder; without it a message is shown
        ' and nothing is captured.
        If Dir(LaunchDir & "\Plugins\tesseract", FileAttribute.Directory) = "" Then
            FMessage.ShowMessage("Tesseract")
            FMessage.ShowDialog()
            Exit Sub
        End If

        Origin = Originator
        ' The screen is captured before the form is shown, so the form's own window is not in the
        ' picture.
        Dim MGC As Graphics = Graphics.FromImage(Img)
        MGC.CopyFromScreen(0, 0, 0, 0, Img.Size)
        MGC.Dispose()
        If Me.pictureBox1.Image IsNot Nothing Then Me.pictureBox1.Image.Dispose()
        ' The picture box shows a clone, leaving Img free to be drawn from when erasing outlines;
        ' the previous clone is disposed first.
        Me.pictureBox1.Image = CType(Img.Clone, Image)
        Me.Show()
        ' Covers the screen from its origin, as MouseUp needs, also where no window manager
        ' maximizes it.
        Me.Bounds = Screen.PrimaryScreen.Bounds
        pictureBox1.Visible = True
    End Sub

    Public Sub PictureBox1MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        StartX = e.X()
        X1 = StartX
        RWidth = 1
        StartY = e.Y()
        Y1 = StartY
        RHeight = 1
        MouseActive = True

        If GraphicsLayer IsNot Nothing Then GraphicsLayer.Dispose()
        ' Each drag gets a fresh Graphics on the picture box, replacing the one from the previous
        ' drag.
        GraphicsLayer = pictureBox1.CreateGraphics
    End Sub
    Public Sub PictureBox1MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If MouseActive = True Then
            Dim OX1, OY1, ORWidth, ORHeight As Integer
            ' The old rectangle is kept so it can be erased by redrawing that patch of Img, two
            ' pixels larger than the selection to cover the outline drawn from X1-1, Y1-1.
            OX1 = X1
            OY1 = Y1
            ORWidth = RWidth
            ORHeight = RHeight
            ' The top-left is the smaller of start and current point, so dragging up or left
            ' works: from (100,50) to (40,80) gives X1=40, Y1=50, width 60, height 30.
            X1 = StartX
            If X1 > e.X() Then
                X1 = e.X()
            End If
            Y1 = StartY
            If Y1 > e.Y() Then
                Y1 = e.Y()
            End If
            ' A straight drag still takes a picture one pixel wide or high.
            RWidth = Math.Max(1, Math.Abs(e.X() - StartX))
            RHeight = Math.Max(1, Math.Abs(e.Y() - StartY))
            Dim MyRectangle As Rectangle = New Rectangle(X1 - 1, Y1 - 1, RWidth + 1, RHeight + 1)
            GraphicsLayer.DrawImage(Img, _
                New Rectangle(OX1 - 1, OY1 - 1, ORWidth + 2, ORHeight + 2), _
                New Rectangle(OX1 - 1, OY1 - 1, ORWidth + 2, ORHeight + 2), _
                GraphicsUnit.Pixel)
            GraphicsLayer.DrawRectangle(Pens.Black, MyRectangle)
        End If
    End Sub
    Public Sub PictureBox1MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MouseActive = False

        Dim ScaleFactor As Integer = Scaling
        If GJustScreenshot Then
            ScaleFactor = 1
        End If

        ' Painting the whole capture removes the last outline, and this must happen before the
        ' copy below, because CopyFromScreen reads the live screen rather than Img.
        GraphicsLayer.DrawImageUnscaled(Img, 0, 0)

        Dim ScaledImage As New Bitmap(RWidth * ScaleFactor, RHeight * ScaleFactor)
        Dim NormalImage As New Bitmap(RWidth, RHeight)
        Dim g0 As Graphics = Graphics.FromImage(NormalImage)
        ' Selection coordinates equal screen coordinates because the form covers the screen from
        ' its origin.
        g0.CopyFromScreen(X1, Y1, 0, 0, NormalImage.Size)
        g0.Dispose()
        Dim grDest As Graphics
        grDest = Graphics.FromImage(ScaledImage)
        grDest.DrawImage(NormalImage, 0, 0, RWidth * ScaleFactor, RHeight * ScaleFactor)
        grDest.Dispose()
        NormalImage.Dispose()

        'easy - take a screenshot, easy!
        If Not GJustScreenshot Then
            ' DoEvents after each progress step lets the panel repaint while the blocking work
            ' runs on the UI thread.
            progressBar1.Value = 10
            StatusPanel.Visible = True
            Application.DoEvents()

            ScaledImage.Save(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
                "/Milavio/tessimage.tif", Imaging.ImageFormat.Tiff)

            progressBar1.Value = 25
            Application.DoEvents()

            ' Shell waits for tesseract to exit before continuing; its result is then looked for
            ' as tessoutput.txt.
            Shell(LaunchDir & "\Plugins\tesseract\tesseract.exe """ & _
                Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
                "\Milavio\tessimage.tif"" """ & Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
                "\Milavio\tessoutput""", AppWinStyle.Hide, True)

            progressBar1.Value = 80
            Application.DoEvents()

            Kill(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
                "\Milavio\tessimage.tif")

            progressBar1.Value = 90
            Application.DoEvents()

            If Dir(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
                "\Milavio\tessoutput.txt", _
                FileAttribute.Normal) = "" Then
                MsgBox("Unable to convert text - Tesseract OCR engine is not working.", _
                    MsgBoxStyle.Critical, "Milavio")
            Else
                Dim TheTempString As String
                FileOpen(1, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
                    "\Milavio\tessoutput.txt", OpenMode.Binary)
                ' Reads the whole file as one string of its byte length, then deletes it so a
                ' later run cannot pick up old text.
                TheTempString = Space(CInt(LOF(1)))
                FileGet(1, TheTempString, , True)
                FileClose(1)
                Kill(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
                    "\Milavio\tessoutput.txt")
                ' A few fixed character sequences in the text are replaced with plain quotes or an
                ' accented letter before it is stored.
                TheTempString = Replace(TheTempString, Chr(226) & Chr(128) & Chr(153), "'")
                TheTempString = Replace(TheTempString, "â€œ", """")
                TheTempString = Replace(TheTempString, "â€", """")
                TheTempString = Replace(TheTempString, "Ã©", "é")
                TextOutput = TheTempString
                ' Only "Form1" and "Form2" are notified; for any other origin the text just stays
                ' in TextOutput.
                Select Case Origin
                    Case "Form1"
                        FForm1.HandleScreenshot()
                    Case "Form2"
                        FForm2.HandleScreenshot()
                End Select
                progressBar1.Value = 100
                Application.DoEvents()
            End If
        Else
            ' Each screenshot overwrites the same file. Image.Save is not mapped by MONO_IOMAP, so
            ' its paths use "/", which Windows takes too.
            ScaledImage.Save(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
                "/Milavio/screenshot.png", Imaging.ImageFormat.Png)
            Select Case Origin
                Case "Form1"
                    FForm1.HandleScreenshot()
                Case "Form2"
                    FForm2.HandleScreenshot()
            End Select
        End If
        ScaledImage.Dispose()

        StatusPanel.Visible = False
        pictureBox1.Visible = False
        ' The same notification runs after a capture and after Escape, so the caller can restore
        ' itself either way.
        FinishScreenshot()
        Me.Hide()
    End Sub

    Public Sub ShotSelectorKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Escape cancels the selection without capturing, saving or running OCR.
        If e.KeyChar = Chr(27) Then
            MouseActive = False
            pictureBox1.Visible = False
            FinishScreenshot()
            Me.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Any origin other than "Form1" or "Form2" makes this do nothing.
    ''' </summary>
    Public Sub FinishScreenshot()
        Select Case Origin
            Case "Form1"
                FForm1.FinishScreenshot()
            Case "Form2"
                FForm2.FinishScreenshot()
        End Select
    End Sub
End Class
