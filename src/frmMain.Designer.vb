<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnGetInFile = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.btnGetOutFile = New System.Windows.Forms.Button()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtAdd = New System.Windows.Forms.TextBox()
        Me.txtOutFile = New System.Windows.Forms.TextBox()
        Me.ofdHelp = New System.Windows.Forms.OpenFileDialog()
        Me.ofdGetInFile = New System.Windows.Forms.OpenFileDialog()
        Me.ofdGetOutFile = New System.Windows.Forms.OpenFileDialog()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnMetric = New System.Windows.Forms.RadioButton()
        Me.btnEnglish = New System.Windows.Forms.RadioButton()
        Me.txtInFile = New System.Windows.Forms.TextBox()
        Me.cmbGsidList = New System.Windows.Forms.ComboBox()
        Me.lblCopyCount = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'btnGetInFile
        '
        Me.btnGetInFile.Location = New System.Drawing.Point(152, 14)
        Me.btnGetInFile.Name = "btnGetInFile"
        Me.btnGetInFile.Size = New System.Drawing.Size(50, 23)
        Me.btnGetInFile.TabIndex = 0
        Me.btnGetInFile.Text = "Browse"
        Me.ToolTip1.SetToolTip(Me.btnGetInFile, "Browse for a file here to add its contents to the GSID list.")
        Me.btnGetInFile.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(45, 46)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(131, 23)
        Me.btnRemove.TabIndex = 1
        Me.btnRemove.Text = "Remove Selected GSID"
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Highlight an entry on the GSID list then click here to remove it.")
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnPaste
        '
        Me.btnPaste.Location = New System.Drawing.Point(309, 14)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(115, 23)
        Me.btnPaste.TabIndex = 2
        Me.btnPaste.Text = "Add to List"
        Me.ToolTip1.SetToolTip(Me.btnPaste, "Add the contents of either the clipboard or the adjacent text box to the GSID li" & _
        "st.")
        Me.btnPaste.UseVisualStyleBackColor = True
        '
        'btnGetOutFile
        '
        Me.btnGetOutFile.Location = New System.Drawing.Point(371, 97)
        Me.btnGetOutFile.Name = "btnGetOutFile"
        Me.btnGetOutFile.Size = New System.Drawing.Size(53, 23)
        Me.btnGetOutFile.TabIndex = 3
        Me.btnGetOutFile.Text = "Browse"
        Me.btnGetOutFile.UseVisualStyleBackColor = True
        '
        'btnContinue
        '
        Me.btnContinue.Enabled = False
        Me.btnContinue.Location = New System.Drawing.Point(223, 130)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(58, 23)
        Me.btnContinue.TabIndex = 4
        Me.btnContinue.Text = "Continue"
        Me.ToolTip1.SetToolTip(Me.btnContinue, "Build the PDF file.")
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'btnAbout
        '
        Me.btnAbout.Location = New System.Drawing.Point(43, 130)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(58, 23)
        Me.btnAbout.TabIndex = 5
        Me.btnAbout.Text = "About"
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(133, 130)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(58, 23)
        Me.btnClear.TabIndex = 6
        Me.btnClear.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.btnClear, "Clear all entered data and start over.")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(313, 130)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(58, 23)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtAdd
        '
        Me.txtAdd.Location = New System.Drawing.Point(250, 16)
        Me.txtAdd.Name = "txtAdd"
        Me.txtAdd.Size = New System.Drawing.Size(53, 20)
        Me.txtAdd.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtAdd, "Type GSID numbers or paste them from the clipboard here.")
        '
        'txtOutFile
        '
        Me.txtOutFile.AllowDrop = True
        Me.txtOutFile.Location = New System.Drawing.Point(11, 99)
        Me.txtOutFile.Name = "txtOutFile"
        Me.txtOutFile.Size = New System.Drawing.Size(354, 20)
        Me.txtOutFile.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtOutFile, "The output file must have a PDF extension.  It will contain data sheets for all e" & _
        "ntered GSID's.")
        '
        'ofdHelp
        '
        Me.ofdHelp.FileName = "OpenFileDialog1"
        '
        'ofdGetInFile
        '
        Me.ofdGetInFile.FileName = "OpenFileDialog2"
        '
        'ofdGetOutFile
        '
        Me.ofdGetOutFile.FileName = "OpenFileDialog3"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(234, 51)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(143, 13)
        Me.lblCount.TabIndex = 11
        Me.lblCount.Text = "0 GSID Data Sheets Loaded"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(167, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Output File  (Must End With .PDF)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "GSID List:"
        '
        'btnMetric
        '
        Me.btnMetric.AutoSize = True
        Me.btnMetric.Location = New System.Drawing.Point(269, 76)
        Me.btnMetric.Name = "btnMetric"
        Me.btnMetric.Size = New System.Drawing.Size(54, 17)
        Me.btnMetric.TabIndex = 14
        Me.btnMetric.Text = "Metric"
        Me.btnMetric.UseVisualStyleBackColor = True
        '
        'btnEnglish
        '
        Me.btnEnglish.AutoSize = True
        Me.btnEnglish.Checked = True
        Me.btnEnglish.Location = New System.Drawing.Point(195, 76)
        Me.btnEnglish.Name = "btnEnglish"
        Me.btnEnglish.Size = New System.Drawing.Size(59, 17)
        Me.btnEnglish.TabIndex = 15
        Me.btnEnglish.TabStop = True
        Me.btnEnglish.Text = "English"
        Me.btnEnglish.UseVisualStyleBackColor = True
        '
        'txtInFile
        '
        Me.txtInFile.AllowDrop = True
        Me.txtInFile.Location = New System.Drawing.Point(0, 151)
        Me.txtInFile.Name = "txtInFile"
        Me.txtInFile.Size = New System.Drawing.Size(44, 20)
        Me.txtInFile.TabIndex = 17
        Me.txtInFile.Text = "txtInFile"
        Me.txtInFile.Visible = False
        '
        'cmbGsidList
        '
        Me.cmbGsidList.AllowDrop = True
        Me.cmbGsidList.FormattingEnabled = True
        Me.cmbGsidList.Location = New System.Drawing.Point(71, 14)
        Me.cmbGsidList.Name = "cmbGsidList"
        Me.cmbGsidList.Size = New System.Drawing.Size(73, 21)
        Me.cmbGsidList.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cmbGsidList, "Drop a file here to add its contents to the GSID list.")
        '
        'lblCopyCount
        '
        Me.lblCopyCount.AutoSize = True
        Me.lblCopyCount.Location = New System.Drawing.Point(387, 151)
        Me.lblCopyCount.Name = "lblCopyCount"
        Me.lblCopyCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCopyCount.TabIndex = 19
        Me.lblCopyCount.Text = "0"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(436, 165)
        Me.Controls.Add(Me.lblCopyCount)
        Me.Controls.Add(Me.cmbGsidList)
        Me.Controls.Add(Me.txtInFile)
        Me.Controls.Add(Me.btnEnglish)
        Me.Controls.Add(Me.btnMetric)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.txtOutFile)
        Me.Controls.Add(Me.txtAdd)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.btnGetOutFile)
        Me.Controls.Add(Me.btnPaste)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnGetInFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Get a List of Data Sheets and Combine into a Single PDF"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnGetInFile As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents btnGetOutFile As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtAdd As System.Windows.Forms.TextBox
    Friend WithEvents txtOutFile As System.Windows.Forms.TextBox
    Friend WithEvents ofdHelp As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ofdGetInFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ofdGetOutFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnMetric As System.Windows.Forms.RadioButton
    Friend WithEvents btnEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents txtInFile As System.Windows.Forms.TextBox
    Friend WithEvents cmbGsidList As System.Windows.Forms.ComboBox
    Friend WithEvents lblCopyCount As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
