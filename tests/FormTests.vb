<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The jobs of frmMain and the About box, through the default instances that modMain works on.
Public Class FormTests

    ''' <summary>
    ''' One default instance is shared by every test; this is why the assembly turns off test
    ''' parallelization.
    ''' </summary>
    Private ReadOnly form As frmMain = Global.IxtaLix.My.MyProject.Forms.frmMain

    Public Sub New()
        ' xUnit builds a new class instance for each test, so every test starts with an empty
        ' list.
        form.btnClear_Click(Nothing, EventArgs.Empty)
    End Sub

    Private Shared Function ListFile(text As String) As String
        Dim name = IO.Path.GetTempFileName()
        IO.File.WriteAllText(name, text)
        Return name
    End Function

    Private Function Items() As String()
        Return form.cmbGsidList.Items.Cast(Of String).ToArray()
    End Function

    Private Sub Paste(text As String)
        form.txtAdd.Text = text
        form.btnPaste_Click(Nothing, EventArgs.Empty)
    End Sub

    Private Shared Function Drop(ParamArray files As String()) As DragEventArgs
        Dim data As New DataObject(DataFormats.FileDrop, files)
        Return New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
    End Function

    <Fact>
    Public Sub StartCreatesFrmMainAsMainForm()
        Dim app = Global.IxtaLix.My.MyProject.Application
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        ' OnCreateMainForm is non-public, so it is reached by reflection, and MainForm is then
        ' read the same way.
        app.GetType().GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Dim mainForm = app.GetType().GetProperty("MainForm", flags Or Reflection.BindingFlags.Public).GetValue(app)
        Assert.Same(form, mainForm)
    End Sub

    <Fact>
    Public Sub AboutShowsVersionAndBuildDate()
        form.btnAbout_Click(Nothing, EventArgs.Empty)
        Dim about = Global.IxtaLix.My.MyProject.Forms.frmAbout
        Assert.True(about.Visible)
        Assert.Contains("1.3.4.0", about.lblVersion.Text)
        Assert.Contains("September 2, 2017", about.lblBuildDate.Text)
        about.Close()
        ' Pumps pending messages so the close finishes before the next test touches the forms.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub BrowsedListFileIsSplitFilteredAndWeeded()
        ' What btnGetinFile_Click does once the dialog has returned a file.
        form.txtInFile.Text = ListFile("101, 102 103" & vbLf & vbLf & "0,abc,,104 104" & vbLf)
        ' readInFile reads the module's inFileName, so it must be set to the same path first.
        inFileName = form.txtInFile.Text
        readInFile()
        ' From the input, 0, "abc" and the empty entries are dropped and the second 104 is
        ' removed.
        Assert.Equal({"101", "102", "103", "104"}, Items())
        Assert.Equal("4 Data Sheets Loaded", form.lblCount.Text)
        Assert.True(form.btnContinue.Enabled)

        form.btnClear_Click(Nothing, EventArgs.Empty)
        form.txtInFile.Text = ListFile("105" & vbLf)
        inFileName = form.txtInFile.Text
        readInFile()
        ' One item gets the singular wording rather than "1 Data Sheets".
        Assert.Equal("One Data Sheet Loaded", form.lblCount.Text)
    End Sub

    <Fact>
    Public Sub TypedTextComesBeforeTheClipboard()
        Clipboard.SetText("900")
        ' Letters are stripped and 0 is dropped, so "AB123 0" gives 123 and "abc  124" gives 124.
        form.txtAdd.Text = "AB123 0" & vbCrLf & "abc  124"
        Assert.Equal("Add Text to List", form.btnPaste.Text)
        form.btnPaste_Click(Nothing, EventArgs.Empty)
        Assert.Equal({"123", "124"}, Items())
        Assert.Equal("Paste Clipboard", form.btnPaste.Text)

        ' Once the typed text is used, the button reads the clipboard instead, which adds 900.
        form.btnPaste_Click(Nothing, EventArgs.Empty)
        Assert.Equal({"123", "124", "900"}, Items())
    End Sub

    <Fact>
    Public Sub RemoveTakesTheSelectedGsid()
        Paste("101 102")
        ' Index 0 is "101".
        form.cmbGsidList.SelectedIndex = 0
        form.btnRemove_Click(Nothing, EventArgs.Empty)
        Assert.Equal({"102"}, Items())
        Assert.Equal("One Data Sheet Loaded", form.lblCount.Text)
    End Sub

    <Fact>
    Public Sub ClearResetsAndDuplicatesAreWeededAfterIt()
        Paste("101 101")
        form.txtOutFile.Text = "out.pdf"
        form.btnClear_Click(Nothing, EventArgs.Empty)
        Assert.Empty(Items())
        Assert.Equal("", form.txtOutFile.Text)
        Assert.Equal("No Data Sheets Loaded", form.lblCount.Text)

        Paste("102 102")
        Assert.Equal({"102"}, Items())
    End Sub

    <Fact>
    Public Sub DroppedListFilesAreAllRead()
        ' Both dropped files are read in order into one list.
        form.cmbGsidList_DragDrop(form.cmbGsidList, Drop(ListFile("101 102"), ListFile("103")))
        Assert.Equal({"101", "102", "103"}, Items())
        Assert.Equal("3 Data Sheets Loaded", form.lblCount.Text)
    End Sub

    <Fact>
    Public Sub FileNameCanBeDroppedOnTheOutputBox()
        Assert.True(form.txtOutFile.AllowDrop)
        form.txtOutFile_DragDrop(form.txtOutFile, Drop("/tmp/sheets.pdf"))
        Assert.Equal("/tmp/sheets.pdf", form.txtOutFile.Text)
    End Sub

    <Fact>
    Public Sub TypedOutputFileIsCreatedAndLeftClosedByBrowse()
        ' The dialog takes no new file, so Browse is cancelled and the typed name stands.
        Dim name = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        form.txtOutFile.Text = name
        ' Started first because the dialog blocks btnGetOutFile_Click. It waits up to 30 s for a
        ' window titled exactly Cancel and clicks it.
        Process.Start("bash", "-c ""w=$(timeout 30 xdotool search --sync --onlyvisible --name '^Cancel$'); xdotool mousemove --window $w 5 5 click 1""")
        form.btnGetOutFile_Click(Nothing, EventArgs.Empty)
        Assert.Equal(name, form.txtOutFile.Text)
        ' Open mode requires the file to exist, and FileShare.None fails while any other handle is
        ' open.
        IO.File.Open(name, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Close()
    End Sub

End Class
