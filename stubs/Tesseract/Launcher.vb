' STAND-IN for the Windows build of the Tesseract OCR engine that the program expects at
' Plugins\tesseract\tesseract.exe (ShotSelector.vb runs it as: tesseract.exe "image.tif" "outbase").
' It hands its arguments to Debian's tesseract (packages tesseract-ocr and tesseract-ocr-eng), with
' the program's paths joined with "\" turned into this system's, and waits for it.
Module Launcher

    Function Main(ByVal Args() As String) As Integer
        Dim Engine As New ProcessStartInfo("tesseract")
        Engine.UseShellExecute = False
        For Each Arg As String In Args
            If Path.DirectorySeparatorChar = "/"c Then Arg = Arg.Replace("\"c, "/"c)
            Engine.Arguments &= " """ & Arg & """"
        Next
        Using Run As Process = Process.Start(Engine)
            Run.WaitForExit()
            Return Run.ExitCode
        End Using
    End Function

End Module
