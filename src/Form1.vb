''' <summary>
''' Converts disk image files dropped onto TextBox1 by running the external nibconv.exe on each one
''' and showing what it prints. The drop handler clears the box, then calls Do_File for each path in
''' drop order. Do_File only handles .NIB or .NBZ paths, writing a .G64 file beside the source, and
''' returns a skip message for anything else. Resizing the form resizes the box with it.
''' </summary>
Public Class Form1

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    ''' <summary>
    ''' The drop handler only fires if DragEnter sets an effect, and only file drops get one here.
    ''' </summary>
    Private Sub TextBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    Private Sub TextBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox1.DragDrop
        Dim I As Integer

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim MyFiles() As String
            ' Assign the files to an array.
            TextBox1.Text = ""
            MyFiles = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Loop through the array and add the files to the list.
            For I = 0 To MyFiles.Length - 1
                TextBox1.Text = TextBox1.Text & Do_File(MyFiles(I)) & vbCrLf & vbCrLf
                ' Repaints the box between files, since each conversion blocks the UI thread.
                Application.DoEvents()
            Next
        End If
    End Sub

    Private Function Do_File(ByVal Filen As String) As String
        Dim Ext As String
        Dim Filout As String
        Dim proc As System.Diagnostics.Process
        Dim ptinfo As System.Diagnostics.ProcessStartInfo
        Dim readstr As String
        Dim strmrea As System.IO.StreamReader

        ' Takes the last four characters, case-insensitively; "disk.nib" gives ".NIB".
        Ext = UCase(Mid(Filen, Len(Filen) - 3, 4))
        If Ext = ".NIB" Or Ext = ".NBZ" Then
            ' "C:\d\disk.nbz" becomes "C:\d\disk.G64".
            Filout = Mid(Filen, 1, Len(Filen) - 4) & ".G64"
            ' An existing output file is never overwritten.
            If System.IO.File.Exists(Filout) Then
                Return "skipping file: " & Filen & " (converted file already exists)"
            End If

            proc = New System.Diagnostics.Process()
            ' Both paths are quoted so spaces in them survive as single arguments.
            ptinfo = New System.Diagnostics.ProcessStartInfo("nibconv.exe", ControlChars.Quote & Filen & ControlChars.Quote & " " & ControlChars.Quote & Filout & ControlChars.Quote)
            ptinfo.UseShellExecute = False   ' disable the shell (SHELL_EXEC)
            ptinfo.RedirectStandardOutput = True   ' enable the stdout stream
            proc.StartInfo = ptinfo    ' Include the process info into the process
            proc.Start()   ' Start the process
            strmrea = proc.StandardOutput     ' Stream input...
            Try
                ' Blocks until the tool closes its stdout; only stdout is captured, so anything on
                ' stderr is not shown.
                readstr = strmrea.ReadToEnd()
            Finally
                If Not (strmrea Is Nothing) Then strmrea.Dispose()
                proc.Dispose()   ' Release the process handle
            End Try
            Return readstr

        Else
            Return "skipping file: " & Filen & " (not a NIB or NBZ file)"
        End If
    End Function

    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the box a fixed margin inside the form.
        TextBox1.Width = Me.Width - 16
        TextBox1.Height = Me.Height - 42
    End Sub
End Class
