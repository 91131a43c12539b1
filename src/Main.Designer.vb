<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtNewSkin = New System.Windows.Forms.TextBox()
        Me.cmdExplorer = New System.Windows.Forms.Button()
        Me.lblRootPath = New System.Windows.Forms.Label()
        Me.optSkinUseProjectName = New System.Windows.Forms.RadioButton()
        Me.optSkinUseNew = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExplenationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.NoFilePictureBox = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.NoFilePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNewSkin
        '
        Me.txtNewSkin.Location = New System.Drawing.Point(65, 45)
        Me.txtNewSkin.Name = "txtNewSkin"
        Me.txtNewSkin.Size = New System.Drawing.Size(199, 20)
        Me.txtNewSkin.TabIndex = 22
        '
        'cmdExplorer
        '
        Me.cmdExplorer.Location = New System.Drawing.Point(8, 8)
        Me.cmdExplorer.Name = "cmdExplorer"
        Me.cmdExplorer.Size = New System.Drawing.Size(71, 22)
        Me.cmdExplorer.TabIndex = 19
        Me.cmdExplorer.Text = "Skin Root:"
        Me.cmdExplorer.UseVisualStyleBackColor = True
        '
        'lblRootPath
        '
        Me.lblRootPath.AutoSize = True
        Me.lblRootPath.Location = New System.Drawing.Point(94, 13)
        Me.lblRootPath.Name = "lblRootPath"
        Me.lblRootPath.Size = New System.Drawing.Size(51, 13)
        Me.lblRootPath.TabIndex = 21
        Me.lblRootPath.Text = "- not set -"
        '
        'optSkinUseProjectName
        '
        Me.optSkinUseProjectName.AutoSize = True
        Me.optSkinUseProjectName.Checked = True
        Me.optSkinUseProjectName.Location = New System.Drawing.Point(15, 23)
        Me.optSkinUseProjectName.Name = "optSkinUseProjectName"
        Me.optSkinUseProjectName.Size = New System.Drawing.Size(108, 17)
        Me.optSkinUseProjectName.TabIndex = 24
        Me.optSkinUseProjectName.TabStop = True
        Me.optSkinUseProjectName.Text = "Use ProjectName"
        Me.optSkinUseProjectName.UseVisualStyleBackColor = True
        '
        'optSkinUseNew
        '
        Me.optSkinUseNew.AutoSize = True
        Me.optSkinUseNew.Location = New System.Drawing.Point(15, 46)
        Me.optSkinUseNew.Name = "optSkinUseNew"
        Me.optSkinUseNew.Size = New System.Drawing.Size(44, 17)
        Me.optSkinUseNew.TabIndex = 25
        Me.optSkinUseNew.Text = "Use"
        Me.optSkinUseNew.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NoFilePictureBox)
        Me.GroupBox1.Controls.Add(Me.optSkinUseNew)
        Me.GroupBox1.Controls.Add(Me.optSkinUseProjectName)
        Me.GroupBox1.Controls.Add(Me.txtNewSkin)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(10, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(7)
        Me.GroupBox1.Size = New System.Drawing.Size(406, 74)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "New Skin Name"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(10, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(406, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExplenationToolStripMenuItem, Me.ToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'ExplenationToolStripMenuItem
        '
        Me.ExplenationToolStripMenuItem.Name = "ExplenationToolStripMenuItem"
        Me.ExplenationToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExplenationToolStripMenuItem.Text = "Explanation"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutToolStripMenuItem.Text = "About..."
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdExplorer)
        Me.Panel2.Controls.Add(Me.lblRootPath)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel2.Size = New System.Drawing.Size(406, 40)
        Me.Panel2.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AllowDrop = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(10, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(406, 122)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Drag and Drop HSTouch XML Project file here."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NoFilePictureBox
        '
        Me.NoFilePictureBox.Image = My.Resources.Resources.nofile
        Me.NoFilePictureBox.InitialImage = Nothing
        Me.NoFilePictureBox.Location = New System.Drawing.Point(324, 23)
        Me.NoFilePictureBox.Name = "NoFilePictureBox"
        Me.NoFilePictureBox.Size = New System.Drawing.Size(33, 38)
        Me.NoFilePictureBox.TabIndex = 26
        Me.NoFilePictureBox.TabStop = False
        Me.NoFilePictureBox.Visible = False
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(426, 270)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Main"
        Me.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.Text = "HSTouchConsolidate"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NoFilePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents optSkinUseNew As System.Windows.Forms.RadioButton
    Friend WithEvents optSkinUseProjectName As System.Windows.Forms.RadioButton
    Friend WithEvents txtNewSkin As System.Windows.Forms.TextBox
    Friend WithEvents cmdExplorer As System.Windows.Forms.Button
    Friend WithEvents lblRootPath As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExplenationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents NoFilePictureBox As System.Windows.Forms.PictureBox

End Class
