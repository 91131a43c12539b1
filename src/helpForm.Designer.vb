<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class helpForm
    Inherits System.Windows.Forms.Form

    'Form overrides Dispose to clean up the component list.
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

    'Required by the Windows Forms Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Forms Designer
    'It can be modified using the Windows Forms Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtHelp = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtHelp
        '
        Me.txtHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHelp.Location = New System.Drawing.Point(10, 10)
        Me.txtHelp.Multiline = True
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.ReadOnly = True
        Me.txtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHelp.Size = New System.Drawing.Size(464, 341)
        Me.txtHelp.TabIndex = 0
        Me.txtHelp.TabStop = False
        Me.txtHelp.Text = "HSTouchConsolidate gathers every image that a designer project references into one new " & _
            "skin folder, and points the project at the copies." & vbCrLf & vbCrLf & _
            "1. Skin Root" & vbCrLf & _
            "At start the skins root is read from the registry value RootGraphicsPath. If it is not set, " & _
            "a notice and then a folder picker are shown: pick the 'skins' folder there. The root is shown " & _
            "beside the ""Skin Root:"" button, which opens it in Explorer." & vbCrLf & vbCrLf & _
            "2. New Skin Name" & vbCrLf & _
            """Use ProjectName"" names the new skin after the project file. Typing a name in the box " & _
            "selects ""Use"", and the typed name is used." & vbCrLf & vbCrLf & _
            "3. Drop" & vbCrLf & _
            "Drop ONE project XML file on this window. A skin of that name must not exist yet. The result:" & vbCrLf & _
            "- a new skin folder under the root, with the subfolders Backgrounds, Buttons, Custom, Graphics, " & _
            "Music, Sliders, Sounds and Thermostat;" & vbCrLf & _
            "- each referenced image copied into one of them: screen backgrounds into Backgrounds, else by the " & _
            "name of its source folder, else by its file name (-pressed. and -norm. into Buttons, -background. " & _
            "and -button. into Sliders), else into Graphics. Another image of a name already taken gets a " & _
            "numeric suffix (logo-1.png);" & vbCrLf & _
            "- the image references in the XML rewritten to the new skin;" & vbCrLf & _
            "- the original project kept as <name>.xml.BAK;" & vbCrLf & _
            "- images that were not found counted, and pointed at nofile.png, a blank placeholder in the new skin." & vbCrLf & vbCrLf & _
            "Check the result project in the designer before deleting any source images."
        '
        'helpForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 361)
        Me.Controls.Add(Me.txtHelp)
        Me.Name = "helpForm"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "Explanation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox

End Class
