Public Class frmMain

    Public Sub btnAbout_Click(sender As Object, e As System.EventArgs) Handles btnAbout.Click
        frmAbout.Show()
    End Sub

    Public Sub btnClear_Click(sender As Object, e As System.EventArgs) Handles btnClear.Click
        'To clear means to reset everything to a fresh start
        cmbGsidList.Items.Clear()
        txtInFile.Text = ""
        txtOutFile.Text = ""
        updateGsidStatus()
    End Sub

    Private Sub btnContinue_Click(sender As Object, e As System.EventArgs) Handles btnContinue.Click
        Main()
    End Sub

    Public Sub btnexit_Click(sender As Object, e As System.EventArgs) Handles btnExit.Click
        ' Not necessary to delete everything in the work directory if it is possible to add to the Q-drive file collection.
        On Error Resume Next
        My.Computer.FileSystem.DeleteDirectory(workDir, FileIO.DeleteDirectoryOption.DeleteAllContents)
        On Error GoTo 0
        End
    End Sub

    Public Sub btnGetinFile_Click(sender As Object, e As System.EventArgs) Handles btnGetInFile.Click
        ofdGetInFile.FileName = txtInFile.Text  'Select the current input file name before browsing
        ofdGetInFile.Title = "Select the GSID Input File"
        On Error GoTo JustReturn        'User did not select a file.
        ofdGetInFile.ShowDialog()
        On Error GoTo 0
        ' Re-selecting the same input file does not read it again.
        If ofdGetInFile.FileName <> txtInFile.Text Then
            txtInFile.Text = ofdGetInFile.FileName
            inFileName = txtInFile.Text
            Me.Refresh()
            readInFile()
        End If
JustReturn:
        Exit Sub
    End Sub

    Public Sub btnGetOutFile_Click(sender As Object, e As System.EventArgs) Handles btnGetOutFile.Click
        ' Len of the input name counts as true when it is nonzero. The dialog starts in the input
        ' file's folder only when no output name is set yet and an input name exists.
        If Len(txtOutFile.Text) = 0 And Len(txtInFile.Text) Then
            ofdGetOutFile.InitialDirectory = System.IO.Directory.GetParent(txtInFile.Text).FullName
        Else
            ofdGetOutFile.FileName = txtOutFile.Text
        End If
        ofdGetOutFile.Title = "Select The Output PDF File"
        On Error GoTo JustReturn        'User did not select a file
        ofdGetOutFile.ShowDialog()
        If Not System.IO.File.Exists(ofdGetOutFile.FileName) Then
            System.IO.File.Create(ofdGetOutFile.FileName).Close()
        End If
        On Error GoTo 0
        txtOutFile.Text = ofdGetOutFile.FileName
JustReturn:
        Exit Sub
    End Sub

    Public Sub btnPaste_Click(sender As System.Object, e As System.EventArgs) Handles btnPaste.Click
        'Paste either the contents of the clipboard or the contents of the txtAdd text box.  If both are empty, don't do anything.
        Dim tmp As String
        Dim p1 As Long
        ' Typed text takes priority, and the clipboard is used only when the box is blank.
        tmp = Trim(txtAdd.Text)
        If tmp = "" Then
            tmp = Clipboard.GetText()
        End If

        ' Translate carriage return/ line feed into commas and spaces into commas
        Do While True
            p1 = InStr(tmp, vbCrLf)
            If p1 = 0 Then Exit Do
            ' Each CR/LF becomes a comma, and the text after it is trimmed, so "12" CR/LF " 34"
            ' becomes "12,34" with no empty piece between.
            tmp = Strings.Left(tmp, p1 - 1) & "," & Trim(Mid(tmp, p1 + 2))
        Loop
        Do While True
            p1 = InStr(tmp, " ")
            If p1 = 0 Then Exit Do
            ' Trimming the rest collapses a run of spaces into one comma: "12   34" becomes
            ' "12,34". Only CR/LF and spaces split entries here; commas already in the text split
            ' them below.
            tmp = Strings.Left(tmp, p1 - 1) & "," & Trim(Mid(tmp, p1 + 1))
        Loop

        ' Empty pieces from ",," leave currGsid empty, so the inner loop skips them.
        Do While Len(tmp)
            p1 = InStr(tmp, ",")
            If p1 > 0 Then
                currGsid = Strings.Left(tmp, p1 - 1)
                tmp = Mid(tmp, p1 + 1)
            Else
                currGsid = tmp
                tmp = ""
            End If
            Do While Len(currGsid)
                ' Val reads only a leading number, so a piece that doesn't start with a digit
                ' loses one character per pass until it does. For example "AB123" becomes "B123"
                ' and then "123", which is added. "123X" is added as it stands because Val gives
                ' 123. A piece that never gives a positive value, such as "0" or "abc", is dropped
                ' entirely. Duplicates are added again.
                If Val(currGsid) > 0 Then 'Strips off any leading non-numeric alpha
                    cmbGsidList.Items.Add(currGsid)
                    cmbGsidList.Text = currGsid
                    Me.Refresh()
                    Exit Do
                End If
                currGsid = Mid(currGsid, 2)
            Loop
        Loop
        ' Clearing the box fires TextChanged, which sets the button caption back to "Paste
        ' Clipboard".
        txtAdd.Text = ""
        updateGsidStatus()
    End Sub

    Public Sub btnRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove.Click
        cmbGsidList.Items.Remove(cmbGsidList.SelectedItem)
        updateGsidStatus()
    End Sub

    Public Sub cmbGsidList_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles cmbGsidList.DragDrop
        'Drag and drop a file "text file" name onto the GSID list box and import its entries to the GSID list.
        Dim filePaths() As String
        Dim filePath As String
        filePaths = CType(e.Data.GetData(DataFormats.FileDrop), String())

        ' Every dropped file is read in turn, and Continue is enabled afterwards whatever the
        ' files held.
        For Each filePath In filePaths
            txtInFile.Text = filePath
            inFileName = filePath
            readInFile()
        Next
        btnContinue.Enabled = True
        Me.Refresh()
    End Sub

    Private Sub cmbGsidList_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles cmbGsidList.DragEnter
        ' Only file drops get the copy effect, and any other data is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Public Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        userAppData = Environ("APPDATA") & "\MnAppsData"
        If Not My.Computer.FileSystem.DirectoryExists(userAppData) Then
            My.Computer.FileSystem.CreateDirectory(userAppData)
        End If
        ' The trailing backslash is added after the folder check so that later concatenation forms
        ' paths inside the folder.
        userAppData = userAppData & "\"
        'Use the Q-network to retrieve the data sheets.  Revert to FTP if the Q-drive is not available.
        If My.Computer.FileSystem.DirectoryExists(qDrive) Then
            copyMethod = useDOS
        Else
            copyMethod = useFTP
        End If
        'Clean up the work area
        If My.Computer.FileSystem.DirectoryExists(workDir) Then
            My.Computer.FileSystem.DeleteDirectory(workDir, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Else
            My.Computer.FileSystem.CreateDirectory(workDir)
        End If

        'Check for file drop onto folder & open for input.
        tStr = Trim(Command())
        'The user might drag and drop a file onto the icon of this application. Test for that here and process it.
        If Strings.Left(tStr, 1) = Chr(34) Then
            tStr = Mid(tStr, 2)
            tStr = Strings.Left(tStr, InStr(tStr, Chr(34)) - 1)
        End If
        Me.Refresh()
        If Len(tStr) Then   'User started the program with a file name.
            txtInFile.Text = Trim(tStr)
            inFileName = txtInFile.Text
            readInFile()
        Else
            ' With no start-up file, the clear resets the list and the status labels.
            btnClear.PerformClick()
        End If
        txtOutFile.Text = userAppData
        Me.Refresh()
    End Sub

    Public Sub txtAdd_TextChanged(sender As Object, e As System.EventArgs) Handles txtAdd.TextChanged
        If Len(Trim(txtAdd.Text)) > 0 Then
            btnPaste.Text = "Add Text to List"
        Else
            btnPaste.Text = "Paste Clipboard"
        End If
    End Sub

    Public Sub txtinFile_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles txtInFile.DragDrop
        'Drag and drop a file name from the Windows Explorer onto the text box.
        Dim filePaths() As String
        Dim filePath As String
        filePaths = CType(e.Data.GetData(DataFormats.FileDrop), String())

        For Each filePath In filePaths
            txtInFile.Text = filePath
            inFileName = txtInFile.Text
        Next
        ' Only the last dropped path is kept and read.
        readInFile()
        Me.Refresh()
    End Sub

    Public Sub txtInFile_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles txtInFile.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    Public Sub txtOutFile_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles txtOutFile.DragDrop
        Dim filePaths() As String
        Dim filePath As String
        filePaths = CType(e.Data.GetData(DataFormats.FileDrop), String())

        For Each filePath In filePaths
            txtOutFile.Text = filePath
        Next
        Me.Refresh()
    End Sub

    Public Sub txtOutFile_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles txtOutFile.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

End Class
