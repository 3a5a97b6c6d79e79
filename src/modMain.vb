Imports System.IO.StreamReader
Imports System.IO.StreamWriter
Imports System.Net
Imports System

Module modMain
    ' 08/19/13 Added text on message box after running MnGetData.
    '  also, using the new print to pdf instead of imageprint
    '   deleted all references to clsImagePrint.
    ' 8/27/13 Replaced old data sheets (Release update -4.3) which
    '   were developed in 2010 with new ones from 2013 (Release 13.1).
    '   Added one form to main window to facilitate print.  Rearranged
    '   main window to put printing where the Date field was, below
    '   On Site, and on the Top of the form.
    ' 09/26/13 Added code to look in the MnGetData directory
    '  for the file MnGetData.ini.  If find, update the app via 
    '  shell command.

    '  Moved code to find computer information to clsComputer.
    ' 10/02/13 Added code to check for directory and file existance.
    '  Added code to print txt file if .pdf is not found.
    ' 6/23/2014 Switched from using xtreme printmaster to Foxit
    '  since Adobe reader printing does not have the multipage
    '  print as a booklet feature.
    ' 10/14/14 Reverted to using arrow 64 (IP-Pro) instead of
    '  Foxit (Freeware).  From this point on print image file via
    '  Imageprint.Net version 7.0.2007.0 to an electronic PDF file.
    '  PDFTK (Saved in c:\Program Files(x86\pdftk) is used to reorder
    '  the files.
    ' 10/15/2014 Changed method of getting the data sheets to FTP
    '   from the new Reference Transfer Appliance array.
    ' 2/10/2015 Added completion message at end of printing and
    '   added option to take either an English or metric input file.
    ' 4/2/2015 Added prefix info to find smaller number of
    '   data sheets when creating book.
    ' 8/7/2015 Changed version to 1.3.4.0
    Public buildDate As String = "    September 2, 2017"
    Public prefix As String
    Public workDir = "c:\DS~Temp"
    Public tmpFileName As String = "c:\DS~Temp\Temp.pdf"
    Public txtFileName As String = "c:\DS~Temp\Temp.txt"
    Public qDrive As String = "\\dataserver.example\geod\"
    Public pdfSourceDirE = qDrive & "PDF Single Sheet\"
    Public pdfSourceDirM = qDrive & "PDF Metric Sheet\"
    Public ftpAddr As String = "ftp.datasheets.example"
    Public ftpPathE As String = "/Geod/PDF Single Sheet/"
    Public ftpPathM As String = "/Geod/PDF Metric Sheet/"
    Public noPath = 0
    Public useFTP = 1
    Public useDOS = 2
    Public i As Integer
    Public retval As Long
    Public isMetric As Boolean
    Public ignore As Boolean
    Public hFind As Long
    Public currGsid, buf As String
    Public inFile As IO.StreamReader
    Public inFileName As String
    Public txtFile, outFile As IO.StreamWriter
    Public gsidCount As Long
    Public tStr, ftpStr As String
    Public copyMethod As Byte
    Public hOpen As Long
    Public hConnection As Long
    Public ftpPath As String
    Public userAppData As String
    '____________________________________________________________________
    Sub Main()

        ' An empty list exits with no message.
        If frmMain.cmbGsidList.Items.Count = 0 Then Exit Sub
        frmMain.txtOutFile.Text = Trim(frmMain.txtOutFile.Text)
        If frmMain.txtOutFile.Text = "" Then
            MsgBox("Must specify an output file name", vbCritical, "Error")
            Exit Sub
        End If
        ' A text compare accepts ".PDF" too.
        If StrComp(Right(frmMain.txtOutFile.Text, 4), ".pdf", vbTextCompare) <> 0 Then
            MsgBox("Output file name must end in .pdf.",
                    vbCritical, "Error")
            Exit Sub
        End If
        If Not My.Computer.FileSystem.DirectoryExists(workDir) Then
            My.Computer.FileSystem.CreateDirectory(workDir)
        End If
        isMetric = frmMain.btnMetric.Checked
        ' Any copyMethod other than useFTP, including noPath, copies from the share.
        If copyMethod = useFTP Then
            If isMetric Then
                ftpPath = ftpPathM
                prefix = "M_GSID_"
            Else
                ftpPath = ftpPathE
                prefix = "GSID_"
            End If
        Else
            If isMetric Then
                ' For the share, prefix holds the full path, e.g. "\\dataserver.example\geod\PDF
                ' Single Sheet\GSID_" & "1234" & ".pdf"; for FTP it holds only the file name part.
                prefix = pdfSourceDirM & "M_GSID_"
            Else
                prefix = pdfSourceDirE & "GSID_"
            End If
        End If

        frmMain.lblCopyCount.Text = ""
        frmMain.lblCopyCount.Visible = True

        For i As Integer = 0 To frmMain.cmbGsidList.Items.Count - 1
            frmMain.lblCopyCount.Text = Format(i + 1, "")
            frmMain.lblCopyCount.Refresh()
            ' DoEvents lets the form repaint the counter during the long loop.
            Application.DoEvents()
            currGsid = frmMain.cmbGsidList.Items.Item(i)
            If copyMethod = useFTP Then
                If isMetric Then
                    ftpStr = "ftp://ftp.datasheets.example/geod/PDF Metric Sheet/" & prefix & currGsid & ".pdf"
                Else
                    ftpStr = "ftp://ftp.datasheets.example/geod/PDF Single Sheet/" & prefix & currGsid & ".pdf"
                End If
                ' A failed download is reported inside and the sheet is skipped.
                FTPDownloadFile(tmpFileName, ftpStr, "", "")
            Else
                ' A sheet missing on the share is reported and skipped, as a failed download is.
                On Error Resume Next
                IO.File.Copy(prefix & currGsid & ".pdf", tmpFileName, True)
                If Err.Number <> 0 Then MsgBox(Err.Description, vbCritical, "Error")
                On Error GoTo 0
            End If
            renameCurrPdf()
        Next

        frmMain.lblCopyCount.Text = "Writing"
        frmMain.lblCopyCount.Refresh()
        Application.DoEvents()
        ' Delete the existing file so any new one won't append.
        On Error GoTo OutFileInUse
        If IO.File.Exists(frmMain.txtOutFile.Text) Then
            IO.File.Delete(frmMain.txtOutFile.Text)
        End If
        On Error GoTo 0
        Dim psi As New ProcessStartInfo("cmd.exe", "/c " _
                & "pdftk " & workDir & "\*.pdf cat output """ _
               & Replace(frmMain.txtOutFile.Text, """", "") & """")
        psi.WindowStyle = ProcessWindowStyle.Hidden
        psi.CreateNoWindow = True
        ' pdftk must have read the sheets before they are deleted.
        Process.Start(psi).WaitForExit()
        frmMain.btnClear.PerformClick()
' Kill empties workDir of every file, not just the sheets, so nothing else should be kept in that
' directory.
CleanUp: Kill(workDir & "\*.*")
        frmMain.lblCopyCount.Visible = False
        End
OutFileInUse: tStr = "The output file is in use.  Close it" & vbNewLine _
                & "and click Retry or Cancel to quit."
        If MsgBox(tStr, vbCritical + vbRetryCancel, "Error") _
              = vbRetry Then
            frmMain.Refresh()
            ' Resume reruns the statement that failed, so the delete is retried once the file is
            ' closed.
            Resume
        End If
        On Error GoTo 0
        ' On Cancel the merge is skipped and the cleanup still runs before the program ends.
        GoTo CleanUp
    End Sub
    Private Sub FTPDownloadFile(ByVal downloadpath As String, ByVal ftpuri As String, ByVal ftpusername As String, ByVal ftppassword As String)
        'Creates a new WebClient object
        Dim WebClient As New WebClient()
        'Adds the FTP login info to the webclient object
        WebClient.Credentials = New NetworkCredential(ftpusername, ftppassword)
        Try
            'Downloads the requested file as new byte array from FTP server
            Dim data As Byte() = WebClient.DownloadData(ftpuri)
            'Creates a FileStream object
            Dim FileStream As System.IO.FileStream
            'Create a new file at requested path or if file at path already exists overwrite with blank file
            FileStream = IO.File.Create(downloadpath)
            'Writes downloaded data to newly created file
            FileStream.Write(data, 0, data.Length)
            'Closes filewriter
            FileStream.Close()
        Catch ex As Exception
            'Displays error message if issues arise during download or file create
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    '____________________________________________________________________
    Sub readInFile()
        ' Subroutine read in the input file containing with the list of
        ' GSID numbers to grab.
        Dim ix As Long
        Dim spcLoc, commaLoc As Long

        If Not My.Computer.FileSystem.DirectoryExists(workDir) Then
            My.Computer.FileSystem.CreateDirectory(workDir)
        End If
        If Not IO.File.Exists(tmpFileName) Then
            outFile = My.Computer.FileSystem.OpenTextFileWriter _
            (tmpFileName, False)
            outFile.Close()
        End If
        ' Open the input file.
        Try
            ' Open a input file.
            inFile = My.Computer.FileSystem.OpenTextFileReader _
            (inFileName)
        Catch
            ' End stops the application if the input cannot be opened.
            MsgBox("File Error", vbOKOnly + vbCritical,
                   "Input File Does Not Exist!")
            End
        End Try
        Do While inFile.Peek() <> -1
            tStr = inFile.ReadLine()
            Do While Len(tStr) <> 0
                commaLoc = InStr(tStr, ",")
                spcLoc = InStr(tStr, " ")
                ' The token ends at whichever separator comes first, e.g. "123, 456 789" gives
                ' "123", "456", "789".
                If commaLoc <> 0 And spcLoc <> 0 Then
                    If commaLoc < spcLoc Then
                        ix = commaLoc
                    Else
                        ix = spcLoc
                    End If
                Else
                    If commaLoc Then
                        ix = commaLoc
                    Else
                        ix = spcLoc
                    End If
                End If
                If ix > 0 Then
                    currGsid = Left(tStr, ix - 1)
                    tStr = Trim(Mid(tStr, ix + 1))
                Else
                    currGsid = tStr
                    tStr = ""
                End If
                ' Val is 0 for empty or non-numeric tokens, so "1,,2" gives only "1" and "2";
                ' "12abc" is kept as typed.
                If Val(currGsid) > 0 Then
                    frmMain.cmbGsidList.Items.Add(currGsid)
                    frmMain.cmbGsidList.Text = currGsid
                    frmMain.Refresh()
                End If
            Loop
        Loop
        inFile.Close()
        ' The default output name comes from the input name, e.g. "D:\jobs\list.txt" gives
        ' "D:\jobs\list.pdf".
        If Len(frmMain.txtOutFile.Text) = 0 Then _
           frmMain.txtOutFile.Text = IO.Directory.GetParent(frmMain.txtInFile.Text).FullName & "\" _
           & IO.Path.GetFileNameWithoutExtension(frmMain.txtInFile.Text) & ".pdf"
        frmMain.Refresh()
        updateGsidStatus()
    End Sub
    '____________________________________________________________________
    Public Sub updateGsidStatus()
        If frmMain.cmbGsidList.Items.Count = 0 Then
            frmMain.lblCount.Text = "No Data Sheets Loaded"
        Else
            frmMain.btnContinue.Enabled = True
            weedList()
            If frmMain.cmbGsidList.Items.Count = 1 Then
                frmMain.lblCount.Text = "One Data Sheet Loaded"
            Else
                frmMain.lblCount.Text = Format(frmMain.cmbGsidList.Items.Count) & " Data Sheets Loaded"
            End If
        End If
        frmMain.cmbGsidList.Refresh()
    End Sub
    '____________________________________________________________________
    Public Sub weedList()
        Dim prevName As String = ""

        ' Only adjacent duplicates are removed; the index stays put after RemoveAt because the
        ' next item shifts into it.
        i = 0
        Do While i < frmMain.cmbGsidList.Items.Count
            If prevName = frmMain.cmbGsidList.Items.Item(i) Then
                frmMain.cmbGsidList.Items.RemoveAt(i)
            Else
                prevName = frmMain.cmbGsidList.Items.Item(i)
                i += 1
            End If
        Loop
    End Sub
    '____________________________________________________________________
    Public Sub renameCurrPdf()
        ' Routine to rename the pdf file to the PrideRio name and the
        ' Monument type as listed in the file.
        Dim tPos As Integer
        Dim psi As New ProcessStartInfo("cmd.exe", "/c " _
                & "pdftotext -q -layout """ & tmpFileName & """")
        psi.WindowStyle = ProcessWindowStyle.Hidden
        psi.CreateNoWindow = True
        ' pdftotext must have written the text before it is opened below.
        Process.Start(psi).WaitForExit()
        ' pdftotext writes no text when the sheet did not come, so there is nothing to rename.
        If Not IO.File.Exists(txtFileName) Then Exit Sub
        ' With no output name given, pdftotext writes Temp.txt beside Temp.pdf, which is
        ' txtFileName; both paths must share that base name.
        inFile = My.Computer.FileSystem.OpenTextFileReader(txtFileName)
        While inFile.Peek() <> -1
            buf = inFile.ReadLine()
            tPos = InStr(1, buf, "PrideRio Name:", vbTextCompare)
            If tPos > 0 Then
                ' Found the line with PrideRio name.
                tStr = Trim(Mid(buf, tPos + 14, 40))
                Do
                    ' Convert spaces in tStr to dashes.
                    tPos = InStr(tStr, " ")
                    If tPos = 0 Then Exit Do
                    ' The Mid statement replaces characters in place, e.g. "AB 12 C" becomes
                    ' "AB-12-C".
                    Mid(tStr, tPos, 1) = "-"
                Loop
                ' Now read the next line containing the monument type.
                buf = inFile.ReadLine()
                ' Trim the line down and get only the type.
                buf = Trim(Mid(buf, 8))
                ' The type line must contain a comma; without one InStr gives 0, Left gets -1 and
                ' raises an error.
                buf = Left(buf, InStr(buf, ",") - 1)
                ' The result looks like "AB-12-C Disk.pdf", where the type is the text before the
                ' first comma.
                tStr = tStr & " " & buf & ".pdf"
                IO.File.Move(tmpFileName, workDir & "\" & tStr)
                Exit While
            End If
        End While
        inFile.Close()
        ' Delete the txtfile.
        IO.File.Delete(txtFileName)
    End Sub
End Module
