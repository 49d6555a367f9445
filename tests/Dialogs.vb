Imports System.Reflection

''' <summary>
''' Answers the dialogs that the program shows while a test clicks, one answer each, in order, as
''' a user would. Shown keeps each dialog's caption, and a message box's message after it.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly answers As Queue(Of Action(Of Form))
    ' The dialogs whose answer is under way.
    Private ReadOnly answering As New List(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 50}

    Public Sub New(ParamArray answers() As Action(Of Form))
        Me.answers = New Queue(Of Action(Of Form))(answers)
        timer.Start()
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
        If TypeOf dialog Is Form1 OrElse Not dialog.Visible OrElse answering.Contains(dialog) Then Return
        answering.Add(dialog)
        Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Shown.Add(dialog.Text & If(message Is Nothing, "", ": " & message.GetValue(dialog)))
        ' A dialog that the test did not expect is closed, so that the test fails and goes on. The
        ' answer runs after the tick, so that a message box that it opens is answered too.
        Dim answer As Action(Of Form) = If(answers.Count = 0, Sub(unexpected) unexpected.Close(), answers.Dequeue())
        dialog.BeginInvoke(Sub()
                               answer(dialog)
                               answering.Remove(dialog)
                           End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

    Public Shared Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) Controls(c).Prepend(c))
    End Function

    Public Shared Function Press(button As String) As Action(Of Form)
        Return Sub(dialog) Controls(dialog).OfType(Of Button).Last(Function(b) b.Text = button).PerformClick()
    End Function

    ' In an Open or Save dialog: types the full paths into the "File name:" box, and opens or saves.
    Public Shared Function FileName(ParamArray paths() As String) As Action(Of Form)
        Return Sub(dialog)
                   Controls(dialog).Where(Function(c) c.GetType() Is GetType(ComboBox)).Last().Text = If(paths.Length = 1, paths(0), """" & String.Join(""" """, paths) & """")
                   Controls(dialog).OfType(Of Button).First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
               End Sub
    End Function

    Public Shared Function Folder(browser As FolderBrowserDialog, path As String) As Action(Of Form)
        Return Sub(dialog)
                   browser.SelectedPath = path
                   Press("OK")(dialog)
               End Sub
    End Function
End Class
