Public Class Regis

    ''' <summary>
    ''' The registration text; f scales the dialog as it scales Form1.
    ''' </summary>
    Public Sub New(ByVal f As Single)
        InitializeComponent()
        Me.Scale(New SizeF(f, f))
    End Sub
End Class
