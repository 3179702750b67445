''' <summary>
''' Drives Form1 through its TextBox1 control without any real mouse action, covering resizing,
''' drag-enter filtering and file drops. Drop calls the control's IDropTarget methods directly, then
''' returns the box's text as the log of that drop. File tests first build their inputs in a fresh
''' temporary folder from NewFolder. Assertions then check both the printed lines and which G64
''' files exist afterwards.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' A random name gives each test its own empty folder, so a G64 file left by another test can't
    ''' trigger the skip path.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>
    ''' The box is read as soon as OnDragDrop returns, so the drop's output must already be in it by
    ''' then.
    ''' </summary>
    Private Shared Function Drop(ByVal Form As nibconvert.Form1, ByVal ParamArray Files() As String) As String
        Dim Target As IDropTarget = CType(Form.Controls("TextBox1"), IDropTarget)
        Target.OnDragDrop(New DragEventArgs(New DataObject(DataFormats.FileDrop, Files), 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
        Return Form.Controls("TextBox1").Text
    End Function

    <Fact>
    Public Sub TextBoxFollowsWindowSize()
        Using Form As New nibconvert.Form1()
            For Each Size As Size In {New Size(500, 400), New Size(350, 250)}
                Form.Size = Size
                ' The margin is fixed: a 500x400 form gives a 484x358 box, so the box is 16
                ' narrower and 42 shorter at both sizes.
                Assert.Equal(New Size(Size.Width - 16, Size.Height - 42), Form.Controls("TextBox1").Size)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub DragEnterAcceptsOnlyFileDrops()
        Using Form As New nibconvert.Form1()
            Dim Target As IDropTarget = CType(Form.Controls("TextBox1"), IDropTarget)
            ' Both events start with Effect None, so only the form's DragEnter handler can change
            ' it to All.
            Dim Files As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {"a.nib"}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
            Dim Text As New DragEventArgs(New DataObject(DataFormats.Text, "a.nib"), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
            Target.OnDragEnter(Files)
            Target.OnDragEnter(Text)
            Assert.Equal(DragDropEffects.All, Files.Effect)
            Assert.Equal(DragDropEffects.None, Text.Effect)
        End Using
    End Sub

    <Fact>
    Public Sub DropConvertsNibAndNbzAndSkipsOtherFiles()
        Dim Folder As String = NewFolder()
        Dim Nib As String = Path.Combine(Folder, "game.nib")
        Dim Nbz As String = Path.Combine(Folder, "DISK.NBZ")
        Dim Txt As String = Path.Combine(Folder, "notes.txt")
        ' New Byte(9) holds ten bytes because 9 is the upper bound, which gives "10 bytes read"
        ' below; Byte(4) holds five.
        File.WriteAllBytes(Nib, New Byte(9) {})
        File.WriteAllBytes(Nbz, New Byte(4) {})
        File.WriteAllText(Txt, "")
        Using Form As New nibconvert.Form1()
            Dim Shown As String = Drop(Form, Nib, Nbz, Txt)
            ' The output keeps the base name and folder with a .G64 extension, and the uppercase
            ' .NBZ input shows the extension check ignores case.
            Assert.Contains("nibconv: " & Nib & " -> " & Path.Combine(Folder, "game.G64") & " (10 bytes read)", Shown)
            Assert.Contains("nibconv: " & Nbz & " -> " & Path.Combine(Folder, "DISK.G64") & " (5 bytes read)", Shown)
            Assert.Contains("skipping file: " & Txt & " (not a NIB or NBZ file)", Shown)
            Assert.DoesNotContain("Drag and drop", Shown)
        End Using
        Assert.True(File.Exists(Path.Combine(Folder, "game.G64")))
        Assert.True(File.Exists(Path.Combine(Folder, "DISK.G64")))
    End Sub

    <Fact>
    Public Sub DropSkipsImageWhoseG64Exists()
        Dim Folder As String = NewFolder()
        Dim Nib As String = Path.Combine(Folder, "game.nib")
        Dim G64 As String = Path.Combine(Folder, "game.G64")
        File.WriteAllBytes(Nib, New Byte(9) {})
        File.WriteAllText(G64, "converted before")
        Using Form As New nibconvert.Form1()
            ' The match is exact, so this skip line and two line breaks must be the whole output
            ' when game.G64 already exists.
            Assert.Equal("skipping file: " & Nib & " (converted file already exists)" & vbCrLf & vbCrLf, Drop(Form, Nib))
        End Using
        Assert.Equal("converted before", File.ReadAllText(G64))
    End Sub
End Class
