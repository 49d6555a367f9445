''' <summary>
''' The extensions of Yamaha style files, as Form1 picks and lists them.
''' </summary>
Public Class YamahaCommon
    ' Lower case and without the dot, as getfiles compares them.
    Public Shared ReadOnly exts As String() = {"sty", "prs", "pst", "psc", "sst", "pcs", "fps", "bcs"}
    ' The OpenFileDialog filter for the same extensions.
    Public Shared ReadOnly validStyleExtensions As String = "Yamaha Style Files|*." & String.Join(";*.", exts)
End Class
