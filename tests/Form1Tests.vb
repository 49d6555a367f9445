Imports System.Reflection

''' <summary>
''' Each test drives a shown Form1 through its menus and buttons, with a Dialogs instance answering
''' every modal dialog that a click opens, and then checks the files it writes byte by byte.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder with a random name under the temp path, and Dispose deletes it
    ''' with all its contents.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly form As New Form1
    ' Voices as MSB, LSB and program, and the conversion data lines that change them.
    Private ReadOnly piano As Byte() = {0, 112, 0}, piano2 As Byte() = {0, 112, 1}
    Private ReadOnly organ As Byte() = {8, 0, 5}, organ2 As Byte() = {0, 113, 10}
    ''' <summary>
    ''' Each line reads MSB-LSB-program, three digits each: the voice before the semicolon becomes
    ''' the voice after it, so piano becomes piano2 and organ becomes organ2.
    ''' </summary>
    Private ReadOnly lines As String() = {"000-112-000;000-112-001", "008-000-005;000-113-010"}

    Public Sub New()
        ' Where a user starts browsing: Mono's Open dialog starts on the desktop, which may not exist.
        form.OpenFileDialog1.InitialDirectory = dir
        ' The form must be shown before a click so that the modal dialogs it opens have an owner
        ' on the message loop.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' A style file: MThd, a main track, CASM, and OTSc with one OTS track. The main track sets
    ''' the voice main on channel 1 (the LSB with running status), behind a text that looks like a
    ''' program change and a sysex; then on channel 3 program 0 with no bank select, and on
    ''' channel 2 a voice that no line names. The OTS track sets the voice ots on channel 1.
    ''' </summary>
    Private Function Style(main As Byte(), ots As Byte()) As Byte()
        Dim track As Byte() = {&H81, 0, &HFF, 1, 2, &HC0, 0, 0, &HF0, 3, &H7E, &H7F, &HF7,
            0, &HB0, 0, main(0), 0, &H20, main(1), 0, &HC0, main(2), 0, &HC2, 0,
            0, &HB1, 0, 0, 0, &HB1, &H20, 104, 0, &HC1, 5, 0, &HFF, &H2F, 0}
        ' Sets the OTS voice with a full status byte for every event, with no running status.
        Dim otsTrack As Byte() = {0, &HB0, 0, ots(0), 0, &HB0, &H20, ots(1), 0, &HC0, ots(2), 0, &HFF, &H2F, 0}
        ' The OTSc chunk holds a whole MTrk chunk, so its length counts the nested header as well,
        ' 8 bytes more than otsTrack.
        Return Chunk("MThd", {0, 1, 0, 2, 1, &HE0}).Concat(Chunk("MTrk", track)).Concat(Chunk("CASM", {1, 2, 3})).Concat(Chunk("OTSc", Chunk("MTrk", otsTrack))).ToArray()
    End Function

    Private Function Chunk(id As String, data As Byte()) As Byte()
        ' The length is reversed to big-endian on a little-endian machine: the CASM data of 3
        ' bytes gets the length bytes 00 00 00 03.
        Return Text.Encoding.ASCII.GetBytes(id).Concat(BitConverter.GetBytes(data.Length).Reverse()).Concat(data).ToArray()
    End Function

    Private Function StyleFiles(folder As String, ParamArray names() As String) As String()
        ' CreateDirectory is called for each name; on an existing folder it only returns that
        ' folder.
        Dim files As String() = names.Select(Function(name) Path.Combine(Directory.CreateDirectory(folder).FullName, name)).ToArray()
        For Each file As String In files
            ' Every file, a .txt file included, gets the same bytes, so only its extension decides
            ' whether Form1 takes it.
            IO.File.WriteAllBytes(file, Style(piano, organ))
        Next
        Return files
    End Function

    Private Sub OpenConversionFile(ParamArray conversion() As String)
        Dim file As String = Path.Combine(dir, "conversion.txt")
        IO.File.WriteAllLines(file, conversion)
        ' PerformClick blocks while the Open dialog is modal, and the timer in Dialogs answers the
        ' dialog on that message loop; the Using block stops the timer after the click returns.
        Using New Dialogs(Dialogs.FileName(file))
            form.OpenConversionFileToolStripMenuItem.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub OpensWithItsMenusAndExitEndsIt()
        Assert.Equal("Style Voice Change", form.Text)
        Assert.Equal({"File", "Help"}, form.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(item) item.Text))
        ' Both the Exit menu item and Button2 must end the program.
        For Each exitItem As Action(Of Form1) In {Sub(running As Form1) running.ExitToolStripMenuItem.PerformClick(), Sub(running As Form1) running.Button2.PerformClick()}
            ' A new form for each way, because the first way disposes its form.
            Dim running As New Form1
            Dim timer As New Timer With {.Interval = 50, .Enabled = True}
            ' The timer first ticks inside Application.Run, so the click happens while the form's
            ' message loop is running.
            AddHandler timer.Tick, Sub() exitItem(running)
            Application.Run(running)
            timer.Dispose()
            Assert.True(running.IsDisposed)
        Next
    End Sub

    <Fact>
    Public Sub OpenFolderChangesTheStyleFilesDirectlyInTheSourceFolder()
        Dim source As String = Path.Combine(dir, "source"), destination As String = Path.Combine(dir, "destination")
        ' c.txt has an extension that is not a style extension, and d.sty lies in a subfolder, so
        ' neither is expected in the destination.
        StyleFiles(source, "a.sty", "b.prs", "c.txt")
        StyleFiles(Path.Combine(source, "sub"), "d.sty")
        Directory.CreateDirectory(destination)
        ' Open Folder asks twice: the first answer picks the source folder and the second the
        ' destination folder.
        Using New Dialogs(Dialogs.Folder(form.FolderBrowserDialog1, source), Dialogs.Folder(form.FolderBrowserDialog1, destination))
            form.OpenFolderToolStripMenuItem.PerformClick()
        End Using
        OpenConversionFile(lines)
        Using shown As New Dialogs(Dialogs.Press("OK"))
            form.Button1.PerformClick()
            Assert.Equal({"Style Voice Change: 2 file(s) written."}, shown.Shown)
        End Using
        Assert.Equal({"a.sty", "b.prs"}, Directory.GetFiles(destination).Select(Function(file) Path.GetFileName(file)).OrderBy(Function(name) name))
        For Each file As String In Directory.GetFiles(destination)
            ' Both voices change, in the main track as well as in the OTS track.
            Assert.Equal(Style(piano2, organ2), IO.File.ReadAllBytes(file))
        Next
    End Sub

    ' The picked files are saved through the Save dialog; a line without a semicolon and the line after
    ' the empty line change nothing.
    <Fact>
    Public Sub OpenFilesSavesEachThroughTheSaveDialogAndReadsUpToTheEmptyLine()
        Dim picked As String() = StyleFiles(Path.Combine(dir, "in"), "a.sty", "b.bcs")
        ' The saved paths lie one level above the picked files, so the test reads only what the
        ' Save dialog wrote.
        Dim saved As String() = {Path.Combine(dir, "a.sty"), Path.Combine(dir, "b.bcs")}
        Using New Dialogs(Dialogs.FileName(picked))
            form.OpenFileToolStripMenuItem.PerformClick()
        End Using
        OpenConversionFile("008-000-005", lines(0), "", lines(1))
        ' One Save dialog for each picked file, in the order picked, then OK on the message that
        ' ends the run.
        Using New Dialogs(Dialogs.FileName(saved(0)), Dialogs.FileName(saved(1)), Dialogs.Press("OK"))
            form.Button1.PerformClick()
        End Using
        For Each file As String In saved
            ' Organ stays unchanged, because its line comes after the empty line.
            Assert.Equal(Style(piano2, organ), IO.File.ReadAllBytes(file))
        Next
    End Sub

    <Fact>
    Public Sub DroppedStyleFilesAreConverted()
        Dim data As New DataObject(DataFormats.FileDrop, StyleFiles(Path.Combine(dir, "in"), "a.sty", "b.pst", "c.txt"))
        Dim drag As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        For Each handler As String In {"OnDragEnter", "OnDragDrop"}
            ' The drag handlers are protected, so reflection calls them; both get the same
            ' arguments, so the Effect that OnDragEnter sets can be checked.
            GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {drag})
        Next
        Assert.Equal(DragDropEffects.Copy, drag.Effect)
        OpenConversionFile(lines)
        Using New Dialogs(Dialogs.FileName(Path.Combine(dir, "a.sty")), Dialogs.FileName(Path.Combine(dir, "b.pst")), Dialogs.Press("OK"))
            form.Button1.PerformClick()
        End Using
        Assert.Equal(Style(piano2, organ2), IO.File.ReadAllBytes(Path.Combine(dir, "a.sty")))
        Assert.Equal(Style(piano2, organ2), IO.File.ReadAllBytes(Path.Combine(dir, "b.pst")))
    End Sub

    ' A cancelled conversion file, or the same folder twice, leaves nothing to convert, also after a
    ' folder was opened.
    <Fact>
    Public Sub ErrorsWhenNothingIsChosenOrBothFoldersAreTheSame()
        Dim destination As String = Directory.CreateDirectory(Path.Combine(dir, "destination")).FullName
        Dim conversion As String = Path.Combine(dir, "conversion.txt")
        IO.File.WriteAllLines(conversion, lines)
        ' The answers follow the order in which the clicks below open dialogs: the first Cancel
        ' closes a folder browser and the second closes the Open dialog of the conversion file.
        Using shown As New Dialogs(Dialogs.Press("OK"), Dialogs.Press("Cancel"), Dialogs.Press("OK"),
                                   Dialogs.Folder(form.FolderBrowserDialog1, dir), Dialogs.Folder(form.FolderBrowserDialog1, destination), Dialogs.Press("Cancel"), Dialogs.Press("OK"),
                                   Dialogs.FileName(conversion), Dialogs.Folder(form.FolderBrowserDialog1, dir), Dialogs.Folder(form.FolderBrowserDialog1, dir), Dialogs.Press("OK"), Dialogs.Press("OK"))
            form.Button1.PerformClick()
            form.OpenFolderToolStripMenuItem.PerformClick()
            ' Here source and destination differ, but the conversion file is then cancelled, so
            ' Button1 still reports that nothing was chosen.
            form.OpenFolderToolStripMenuItem.PerformClick()
            form.OpenConversionFileToolStripMenuItem.PerformClick()
            form.Button1.PerformClick()
            form.OpenConversionFileToolStripMenuItem.PerformClick()
            ' Picking dir twice shows the error about identical folders, and the next Button1
            ' still finds nothing to convert.
            form.OpenFolderToolStripMenuItem.PerformClick()
            form.Button1.PerformClick()
            Dim notChosen As String = "Error: No conversion data file opened and/or No style file selected."
            Assert.Equal({notChosen, "Browse For Folder", "Error: No Folder selected", "Browse For Folder", "Browse For Folder", "Open", notChosen,
                          "Open", "Browse For Folder", "Browse For Folder", "Error: Source Folder and Destination Folder MUST be different Folders. Please retry!", notChosen}, shown.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub HelpOpensAboutAndRegistration()
        Dim texts As New List(Of String)
        ' The first answer copies every text on the About dialog before closing it, because the
        ' dialog is disposed once it closes.
        Using shown As New Dialogs(Sub(about)
                                       texts.AddRange(Dialogs.Controls(about).Select(Function(c) c.Text))
                                       Dialogs.Press("OK")(about)
                                   End Sub, Dialogs.Press("OK"))
            form.AboutToolStripMenuItem.PerformClick()
            form.RegistrationToolStripMenuItem.PerformClick()
            Assert.Equal({"About", "Registration"}, shown.Shown)
        End Using
        ' The version label must match the informational version of the assembly that holds Form1.
        Assert.Contains("Version " & GetType(Form1).Assembly.GetCustomAttribute(Of AssemblyInformationalVersionAttribute).InformationalVersion, texts)
        Assert.Contains("© Sample Author", texts)
    End Sub
End Class
