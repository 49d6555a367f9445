' Reads style files that were picked, dropped or found in a folder, and walks their chunks to find
' the MIDI tracks inside. In those tracks it rewrites bank select MSB, bank select LSB and program
' change values, using an old-to-new voice list loaded from a text file. writeBytes holds the
' current file while changeChunks, changeTrack, readNumber and changeVoice edit it in place.
' Conversion runs only after both a file set (f1open) and a voice list (f2open) are opened. enfil
' then decides whether each result goes through a save dialog or straight into dFolder.
Imports System.IO

Public Class Form1

    Dim hp As String = "http://www.stylesoft.example/yamaha/software/stylevoicechange"
    Dim mail As String = "mailto:info@stylesoft.example"
    Dim copyright As String
    Dim tech As String = "http://www.stylesoft.example/yamaha/articles/software_4.htm"
    Dim f As Single = 1
    ''' <summary>
    ''' Paths to convert; each of the three ways of choosing files clears it first, so only the
    ''' latest choice is converted.
    ''' </summary>
    Dim fillist As New ArrayList
    Dim sFolder, dFolder As String
    ''' <summary>
    ''' enfil True means files were picked or dropped and are saved one by one through a dialog;
    ''' False means a folder was chosen and output goes to dFolder.
    ''' </summary>
    Dim enfil, f1open, f2open As Boolean
    ''' <summary>
    ''' Boxed bytes of the file being converted, kept at form level so the chunk and track walkers
    ''' can replace single values by index.
    ''' </summary>
    Dim writeBytes As ArrayList
    Dim convSets As ArrayList
    ''' <summary>
    ''' convVoiceOld and convVoiceNew run in parallel: the entry at an index in one pairs with the
    ''' entry at the same index in the other.
    ''' </summary>
    Dim convVoiceOld As ArrayList
    Dim convVoiceNew As ArrayList
    Dim finish As Boolean = True

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AllowDrop = True
        Dim cAttributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyCopyrightAttribute), False)
        If cAttributes.Length = 0 Then
            copyright = "© Sample Author"
        Else
            copyright = CType(cAttributes(0), System.Reflection.AssemblyCopyrightAttribute).Copyright
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click, Button2.Click
        Me.Dispose()
    End Sub

    Private Sub OpenFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileToolStripMenuItem.Click
        enfil = True
        fillist.Clear()
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = YamahaCommon.validStyleExtensions
        OpenFileDialog1.FileName = ""
        ' fillist was already cleared, so cancelling leaves nothing to convert and f1open False.
        f1open = OpenFileDialog1.ShowDialog() = DialogResult.OK
        If f1open Then
            For Each filename As String In OpenFileDialog1.FileNames
                fillist.Add(filename)
            Next
        End If
    End Sub

    Private Sub OpenFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFolderToolStripMenuItem.Click
        FolderBrowserDialog1.Description = "Select Source Folder"
        FolderBrowserDialog1.ShowNewFolderButton = False
        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()
        sFolder = FolderBrowserDialog1.SelectedPath
        ' Cancelling or an empty path stops before the destination is asked for.
        If result <> DialogResult.OK Or sFolder = "" Then
            MessageBox.Show("No Folder selected", "Error")
            Exit Sub
        End If
        FolderBrowserDialog1.Description = "Select Destination Folder"
        FolderBrowserDialog1.ShowNewFolderButton = True
        result = FolderBrowserDialog1.ShowDialog()
        ' Cancelling here leaves dFolder, fillist, enfil and f1open as they were.
        If result <> DialogResult.OK Then Exit Sub
        dFolder = FolderBrowserDialog1.SelectedPath
        ' Output goes to a separate folder, so the two paths must differ. dFolder is already
        ' replaced, so the files opened before are not converted either.
        If sFolder = dFolder Then
            MessageBox.Show("Source Folder and Destination Folder MUST be different Folders. Please retry!", "Error")
            f1open = False
            Exit Sub
        End If
        enfil = False
        fillist.Clear()
        getfiles(sFolder)
        Me.Update()
        f1open = True
    End Sub


    Private Sub getfiles(ByVal srcFolder As String)
        Dim fils() As String

        ' Directory.GetFiles reads the top level only, and any exception ends the scan silently,
        ' keeping the files added so far.
        Try
            fils = System.IO.Directory.GetFiles(srcFolder)
            For Each filnavn As String In fils
                If isStyleFile(filnavn) Then
                    fillist.Add(filnavn)
                End If
            Next
        Catch
        End Try
    End Sub

    Private Function isStyleFile(ByVal filnavn As String) As Boolean
        ' Lowercases the text after the last dot and looks it up in exts, so "Song.STY" is checked
        ' as "sty"; a name without a dot is checked whole.
        Return YamahaCommon.exts.Contains(filnavn.ToLower.Substring(filnavn.LastIndexOf(".") + 1))
    End Function

    Private Sub OpenConversionFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenConversionFileToolStripMenuItem.Click
        ' The lists are replaced before the dialog opens, so cancelling discards the previous
        ' voice list and sets f2open False.
        convSets = New ArrayList
        convVoiceOld = New ArrayList
        convVoiceNew = New ArrayList
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Tekstfiler (*.txt)|*.txt|Alle filer (*.*)|*.*"
        Dim tekst As String
        Dim convData As Array
        f2open = OpenFileDialog1.ShowDialog() = DialogResult.OK
        If f2open Then
            Using MyFileToRead As New System.IO.StreamReader(OpenFileDialog1.FileName)
                Do
                    tekst = MyFileToRead.ReadLine()
                    If tekst <> "" Then
                        convSets.Add(tekst)
                        ' Each line must read "old;new", and only the first two fields are used; a line
                        ' without a semicolon changes nothing. A voice is MSB-LSB-program, each of three
                        ' digits: for example "000-112-000;000-112-001" maps the first voice to the second.
                        convData = tekst.Split(";")
                        If convData.Length > 1 Then
                            convVoiceOld.Add(convData(0))
                            convVoiceNew.Add(convData(1))
                        End If
                    End If
                Loop Until tekst = ""
            End Using
        End If
    End Sub

    Private Sub VoiceChange_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If f1open And f2open Then
            convertfile()
        Else
            MessageBox.Show("No conversion data file opened and/or No style file selected.", "Error")
        End If
    End Sub


    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        ' Dropped files are picked files, as with Open File(s), keeping the style files only.
        enfil = True
        fillist.Clear()
        ' GetData returns Object, and the loop enumerates it late-bound as the array of dropped
        ' paths.
        For Each filename As String In e.Data.GetData(DataFormats.FileDrop)
            If isStyleFile(filename) Then
                fillist.Add(filename)
            End If
        Next
        ' Set even when no dropped file was a style file; conversion then writes 0 files.
        f1open = True
    End Sub

    Private Sub convertfile()
        Dim written As Integer = 0
        Dim target As String
        For Each filename As String In fillist
            writeBytes = New ArrayList(File.ReadAllBytes(filename))
            ' Starting at offset 0 treats the whole file as a sequence of chunks.
            changeChunks(0, writeBytes.Count)
            If enfil Then
                SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(filename)
                SaveFileDialog1.FileName = Path.GetFileName(filename)
                ' Cancelling skips only this file; the loop goes on to the next.
                finish = SaveFileDialog1.ShowDialog() = DialogResult.OK
                target = SaveFileDialog1.FileName
            Else
                finish = True
                ' Keeps the source file name, and File.WriteAllBytes replaces any file of that
                ' name in dFolder.
                target = Path.Combine(dFolder, Path.GetFileName(filename))
            End If
            If finish Then
                File.WriteAllBytes(target, CType(writeBytes.ToArray(GetType(Byte)), Byte()))
                written += 1
            End If
        Next
        MessageBox.Show(written & " file(s) written.", "Style Voice Change")
    End Sub

    ''' <summary>
    ''' Walks the chunks of writeBytes from start to last, each a 4-character id and a 4-byte
    ''' big-endian length. MTrk chunks are tracks, and OTSc holds an MTrk chunk for each One Touch
    ''' Setting.
    ''' </summary>
    Private Sub changeChunks(ByVal start As Integer, ByVal last As Integer)
        ' A chunk is read only when its full 8-byte header fits before last. The length is
        ' big-endian, so bytes 00 00 01 02 give 258. Ids other than MTrk and OTSc are skipped by
        ' their length.
        Do While start + 8 <= last
            Dim id As String = ""
            Dim length As Integer = 0
            For i As Integer = 0 To 3
                id &= Chr(writeBytes(start + i))
                length = length * 256 + writeBytes(start + 4 + i)
            Next
            If id = "MTrk" Then changeTrack(start + 8, start + 8 + length)
            If id = "OTSc" Then changeChunks(start + 8, start + 8 + length)
            start += 8 + length
        Loop
    End Sub

    ''' <summary>
    ''' Walks the events of a track. For each channel, msb and lsb hold where the value of its last
    ''' bank select MSB and LSB stands (0 while it had none), and a program change after both
    ''' changes the voice where convVoiceOld names it.
    ''' </summary>
    Private Sub changeTrack(ByVal pos As Integer, ByVal last As Integer)
        ' Sixteen slots, one per MIDI channel 0 to 15. A data byte never stands at position 0,
        ' because every track follows an 8-byte header, so 0 can mean none.
        Dim msb(15), lsb(15) As Integer
        Dim status, channel, length As Integer
        Do While pos < last
            ' Each event begins with a delta time; its value is not needed, and ByRef moves pos
            ' past it.
            readNumber(pos)
            If writeBytes(pos) = &HFF Or writeBytes(pos) = &HF0 Or writeBytes(pos) = &HF7 Then
                ' A meta event (FF type length data) or a sysex (F0 or F7 length data) is passed over.
                pos += If(writeBytes(pos) = &HFF, 2, 1)
                length = readNumber(pos)
                pos += length
            Else
                ' Running status: with no status byte, the last one applies.
                If writeBytes(pos) >= &H80 Then
                    status = writeBytes(pos)
                    pos += 1
                End If
                ' status starts at 0 on each call and carries over between events, so running
                ' status works within one track.
                channel = status And &HF
                Select Case status And &HF0
                    Case &HB0
                        ' Controller 0 is bank select MSB and controller 32 (&H20) is bank select
                        ' LSB; the slot stores the position of the value byte, not the value.
                        If writeBytes(pos) = 0 Then msb(channel) = pos + 1
                        If writeBytes(pos) = &H20 Then lsb(channel) = pos + 1
                        pos += 2
                    Case &HC0
                        ' The last MSB and LSB seen on this channel may be far before the program
                        ' change, and changeVoice rewrites them where they stand.
                        If msb(channel) > 0 And lsb(channel) > 0 Then changeVoice(msb(channel), lsb(channel), pos)
                        pos += 1
                    Case &HD0
                        pos += 1
                    ' Note off, note on, key pressure and pitch bend each carry two data bytes;
                    ' program change and channel pressure carry one.
                    Case Else
                        pos += 2
                End Select
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Reads the variable-length number at pos, seven bits a byte, and moves pos past it.
    ''' </summary>
    Private Function readNumber(ByRef pos As Integer) As Integer
        Dim number As Integer = 0
        Do
            ' Seven bits per byte, most significant first: bytes 81 00 give 1*128+0 = 128. The
            ' loop stops after a byte whose top bit is clear.
            number = number * 128 + (writeBytes(pos) And &H7F)
            pos += 1
        Loop While writeBytes(pos - 1) >= &H80
        Return number
    End Function

    Private Sub changeVoice(ByVal msbPos As Integer, ByVal lsbPos As Integer, ByVal programPos As Integer)
        ' The key is three zero-padded fields: MSB 0, LSB 112 and program 5 give "000-112-005". A
        ' list entry with other padding never matches, and for a duplicate old voice IndexOf takes
        ' the first.
        Dim i As Integer = convVoiceOld.IndexOf(convSt(writeBytes(msbPos)) & "-" & convSt(writeBytes(lsbPos)) & "-" & convSt(writeBytes(programPos)))
        If i >= 0 Then
            Dim voice() As String = convVoiceNew(i).Split("-")
            ' CByte turns "001" into 1; a field that is not a number from 0 to 255 makes CByte
            ' throw.
            writeBytes(msbPos) = CByte(voice(0))
            writeBytes(lsbPos) = CByte(voice(1))
            writeBytes(programPos) = CByte(voice(2))
        End If
    End Sub

    ''' <summary>
    ''' Pads to three digits so keys match the list format: 5 gives "005", 42 gives "042", 112 gives
    ''' "112".
    ''' </summary>
    Function convSt(ByVal tal As Integer) As String
        Dim tmpstr As String = ""
        If tal >= 100 Then
            tmpstr = CStr(tal)
        ElseIf tal >= 10 Then
            tmpstr = "0" & CStr(tal)
        Else
            tmpstr = "00" & CStr(tal)
        End If
        Return tmpstr
    End Function


    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        ' A relative path, so it is resolved against the current working directory and opened with
        ' the program registered for it.
        Process.Start("help.htm")
    End Sub

    Private Sub OnlineHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineHelpToolStripMenuItem.Click
        Process.Start(hp & "/help.htm")
    End Sub

    Private Sub TechnicalHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TechnicalHelpToolStripMenuItem.Click
        Process.Start(tech)
    End Sub

    Private Sub CheckForNewVersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForNewVersionToolStripMenuItem.Click
        ' The running version is added as the page fragment.
        Process.Start(hp & "/index.htm#" & Application.ProductVersion)
    End Sub

    Private Sub RegistrationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrationToolStripMenuItem.Click
        Dim regis As New Regis(f)
        regis.ShowDialog(Me)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim abo As New About(Application.ProductVersion, copyright, mail, hp, f)
        abo.ShowDialog(Me)
    End Sub
End Class
