<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bnBrowse = New System.Windows.Forms.Button()
        Me.tbFolder = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbFileFilter = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbRegex = New System.Windows.Forms.TextBox()
        Me.dgData = New System.Windows.Forms.DataGridView()
        Me.tbStatus = New System.Windows.Forms.TextBox()
        Me.bnSave = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bnBrowse
        '
        Me.bnBrowse.Location = New System.Drawing.Point(351, 6)
        Me.bnBrowse.Name = "bnBrowse"
        Me.bnBrowse.Size = New System.Drawing.Size(83, 24)
        Me.bnBrowse.TabIndex = 0
        Me.bnBrowse.Text = "Browse"
        Me.bnBrowse.UseVisualStyleBackColor = True
        '
        'tbFolder
        '
        Me.tbFolder.Location = New System.Drawing.Point(74, 9)
        Me.tbFolder.Name = "tbFolder"
        Me.tbFolder.Size = New System.Drawing.Size(271, 20)
        Me.tbFolder.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Folder"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "File Filter"
        '
        'tbFileFilter
        '
        Me.tbFileFilter.Location = New System.Drawing.Point(74, 35)
        Me.tbFileFilter.Name = "tbFileFilter"
        Me.tbFileFilter.Size = New System.Drawing.Size(271, 20)
        Me.tbFileFilter.TabIndex = 3
        Me.tbFileFilter.Text = ".*"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Regex"
        '
        'tbRegex
        '
        Me.tbRegex.Location = New System.Drawing.Point(74, 61)
        Me.tbRegex.Name = "tbRegex"
        Me.tbRegex.Size = New System.Drawing.Size(652, 20)
        Me.tbRegex.TabIndex = 5
        '
        'dgData
        '
        Me.dgData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgData.Location = New System.Drawing.Point(15, 97)
        Me.dgData.Name = "dgData"
        Me.dgData.Size = New System.Drawing.Size(884, 393)
        Me.dgData.TabIndex = 7
        '
        'tbStatus
        '
        Me.tbStatus.Location = New System.Drawing.Point(15, 496)
        Me.tbStatus.Multiline = True
        Me.tbStatus.Name = "tbStatus"
        Me.tbStatus.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbStatus.Size = New System.Drawing.Size(884, 95)
        Me.tbStatus.TabIndex = 8
        '
        'bnSave
        '
        Me.bnSave.Location = New System.Drawing.Point(732, 58)
        Me.bnSave.Name = "bnSave"
        Me.bnSave.Size = New System.Drawing.Size(83, 24)
        Me.bnSave.TabIndex = 9
        Me.bnSave.Text = "Save"
        Me.bnSave.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(911, 603)
        Me.Controls.Add(Me.bnSave)
        Me.Controls.Add(Me.tbStatus)
        Me.Controls.Add(Me.dgData)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbRegex)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbFileFilter)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbFolder)
        Me.Controls.Add(Me.bnBrowse)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bnBrowse As System.Windows.Forms.Button
    Friend WithEvents tbFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbFileFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbRegex As System.Windows.Forms.TextBox
    Friend WithEvents dgData As System.Windows.Forms.DataGridView
    Friend WithEvents tbStatus As System.Windows.Forms.TextBox
    Friend WithEvents bnSave As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

End Class
