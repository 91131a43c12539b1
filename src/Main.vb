' Converts a dropped project XML file into a self-contained skin: it creates a new skin folder
' under the root graphics path, copies every image or sound the XML refers to into that folder,
' and rewrites the references to point at the copies. The drop handler runs the whole job through
' ProssessProjectFile, which builds the folders, loads the XML into the shared XMLDoc, scans the
' known tags, backs up the original and saves the rewritten document. The scan methods share
' XMLDoc, mNewSkinName, mFoundFilenames and mLostFiles, and ProssessProjectFile resets the last
' two, so each drop starts clean.
Imports System.IO

Public Class Main
    ''' <summary>
    ''' Holds the project document loaded by openXMLFile; the scan methods edit its nodes in place,
    ''' and saveXMLFile writes it back out.
    ''' </summary>
    Dim XMLDoc As Xml.XmlDocument
    ''' <summary>
    ''' Folder name of the skin being built, set at the start of each ProssessProjectFile call and
    ''' used to build every rewritten reference.
    ''' </summary>
    Private mNewSkinName As String

#Region "Drag n Drop"
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The third argument is returned when the value is missing; the empty-string check below
        ' covers the case where nothing at all comes back.
        lblRootPath.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\HomeSeer Technologies LLC\HSTouchDesigner", "RootGraphicsPath", "- not set -")
        If lblRootPath.Text = "" Then
            lblRootPath.Text = "- not set -"
        End If
        If lblRootPath.Text = "- not set -" Then
            MsgBox("Can't find the Root Graphic Path in registry. Is HSTouch installed on this PC? Please select the 'skins' folder location manually", MsgBoxStyle.OkOnly, "Skins Folder")
            ' If the user cancels the folder dialog, the label keeps "- not set -" and the drop
            ' handler refuses to run.
            set_root_path()
        End If
    End Sub

    Public Sub set_root_path()
        Try
            If FolderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblRootPath.Text = FolderBrowserDialog.SelectedPath
            End If
        Catch ex As Exception
            MsgBox("Error setting the root path", MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Start a windowns explorer on the Root Path
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdExplorer_Click(sender As System.Object, e As System.EventArgs) Handles cmdExplorer.Click
        Try
            Process.Start("explorer.exe", lblRootPath.Text)
        Catch ex As Exception
            MsgBox("Can't start explorer : " + ex.ToString, MsgBoxStyle.OkOnly, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Prossess the received file. check if you should process or ignore.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Label1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Label1.DragDrop
        Dim files() As String
        Try

            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                ' The label text doubles as the root path for every later step, so a drop is
                ' rejected while it still shows the placeholder.
                If lblRootPath.Text = "- not set -" Then
                    MsgBox("Set Skin Root path first", MsgBoxStyle.Exclamation)
                Else
                    ' Only one file deal with this
                    files = CType(e.Data.GetData(DataFormats.FileDrop), String())
                    ' Only a single project file is accepted per drop; with one file, files(0) is
                    ' that file.
                    If files.Length > 1 Then
                        MsgBox("Please drop just ONE file", MsgBoxStyle.Exclamation)
                    Else
                        If ProssessProjectFile(files(0)) Then
                            ' idiot proof :-)
                            If mLostFiles > 0 Then
                                ' Missing files were redirected to nofile.png in the skin root, so
                                ' that placeholder image is written there only when at least one
                                ' file was missing.
                                NoFilePictureBox.Image.Save(Path.Combine(lblRootPath.Text, mNewSkinName, "nofile.png"), System.Drawing.Imaging.ImageFormat.Png)
                                MsgBox("Done! (But " + Trim(mLostFiles) + " files where not found)" + vbCrLf + vbCrLf + "You should verify your source project in HSTouch and try agein before deleting any source graphic files!", MsgBoxStyle.Exclamation)
                            Else
                                MsgBox("Done!" + vbCrLf + vbCrLf + "Please check result project in HSTouch before deleting any source graphic files!", MsgBoxStyle.Information)
                            End If

                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error processing dropped file", MsgBoxStyle.OkOnly, "Error")
        End Try


    End Sub

    Private Sub Label1_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Label1.DragOver
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Copy is shown only for file drops; with None the drop is refused and DragDrop does
            ' not run.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Public Function ProssessProjectFile(ByVal XMLFile As String) As Boolean
        ' Clears the state left by a previous drop, so the lost count and the duplicate-name table
        ' describe this project only.
        mLostFiles = 0
        mFoundFilenames.Clear()
        ProssessProjectFile = False
        Try

            If optSkinUseProjectName.Checked Then
                mNewSkinName = Path.GetFileNameWithoutExtension(XMLFile)
            Else
                mNewSkinName = txtNewSkin.Text
            End If

            ' AndAlso stops at the first failure: an existing skin folder means the XML is never
            ' opened, and nothing is copied or rewritten.
            If BuildNewSkin(lblRootPath.Text & "\" & mNewSkinName) AndAlso openXMLFile(XMLFile) Then
                scann_tags()
                ' The source file is renamed first, e.g. "proj.xml" becomes "proj.xml.BAK" in the
                ' same folder, and the rewritten document is then saved under the old name, so the
                ' untouched original survives as the backup. If the rename throws, for example
                ' because that backup name is already taken, the rewritten document is not saved.
                If renameXMLFile(XMLFile, System.IO.Path.GetDirectoryName(XMLFile) & "\" & System.IO.Path.GetFileName(XMLFile) & ".BAK") Then
                    If saveXMLFile(XMLFile) Then
                        ProssessProjectFile = True
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Message, MsgBoxStyle.Critical)
            ProssessProjectFile = False
        End Try
    End Function

    Public Function renameXMLFile(ByVal fromFile As String, ByVal toFile As String) As Boolean

        Try
            Rename(fromFile, toFile)
            renameXMLFile = True
        Catch ex As Exception
            MsgBox("Error Renaming: " & ex.Message, MsgBoxStyle.Critical)
            renameXMLFile = False
        End Try
    End Function

    Public Function openXMLFile(ByVal file As String) As Boolean
        Try
            ' Each call starts from a fresh document, so nodes from an earlier project cannot leak
            ' into this one.
            If Not XMLDoc Is Nothing Then
                XMLDoc = Nothing
            End If
            XMLDoc = New Xml.XmlDocument
            XMLDoc.Load(file)
            openXMLFile = True
        Catch ex As Exception
            MsgBox("Can't open XML File", MsgBoxStyle.Critical)
            openXMLFile = False
        End Try
    End Function

    Public Function saveXMLFile(ByVal file As String) As Boolean
        Try
            XMLDoc.Save(file)
            saveXMLFile = True
        Catch ex As Exception
            MsgBox("Can't save XML File", MsgBoxStyle.Critical)
            saveXMLFile = False
        End Try
    End Function

    Public Function BuildNewSkin(ByVal path As String) As Boolean
        ' Refusing an existing folder means a skin is never merged into or overwritten by a later
        ' run.
        If My.Computer.FileSystem.DirectoryExists(path) Then
            MsgBox("'" & path & "' Already Exists. Please use a different Name or Delete existing Skin. Remember that renaming a skin will invalidate all references to that skin from any HSTouch project XML file!", MsgBoxStyle.Exclamation)
            BuildNewSkin = False
        Else
            Try
                ' Creates the skin root and the fixed set of category subfolders that moveFile
                ' chooses among.
                MkDir(path)
                MkDir(path & "/Backgrounds")
                MkDir(path & "/Buttons")
                MkDir(path & "/Custom")
                MkDir(path & "/Graphics")
                MkDir(path & "/Music")
                MkDir(path & "/Sliders")
                MkDir(path & "/Sounds")
                MkDir(path & "/Thermostat")
                BuildNewSkin = True
            Catch ex As Exception
                MsgBox("Can't create Folder: " & ex.Message, MsgBoxStyle.Critical)
                BuildNewSkin = False
            End Try

        End If

    End Function

#End Region

#Region "Scanning and moving files"
    ''' <summary>
    ''' Keyed by bare file name, with the full source path as the value; handle_duplicate_filenames
    ''' uses it to give different sources different target names.
    ''' </summary>
    Private mFoundFilenames As New Collection
    ''' <summary>
    ''' Counts references whose source file did not exist and were pointed at nofile.png instead.
    ''' </summary>
    Private mLostFiles As Integer

    Public Sub scann_tags()
        ' Each tag below names an element whose text is a file reference; the tags are scanned in
        ' this order, which decides which source first claims a bare file name in the duplicate
        ' table.
        scan_one_tag("DefaultBackImage")
        scan_one_tag("Screen_BackgroundImage")
        scan_one_tag("ImageFile")
        scan_one_tag("ImageFileSelected")
        scan_one_tag("BackImageFile")
        scan_one_tag("BackImageFileSelected")
        scan_one_tag("PointerImageFile")
        scan_one_tag("SIFilename")
    End Sub

    Public Sub scan_one_tag(ByVal tag As String)
        Dim XMLList As Xml.XmlNodeList = XMLDoc.GetElementsByTagName(tag)
        For Each oneXMLNode As Xml.XmlNode In XMLList
            ' Elements with no child or an empty text value hold no reference and are left
            ' unchanged.
            If Not oneXMLNode.FirstChild Is Nothing AndAlso oneXMLNode.FirstChild.Value <> "" Then
                moveFile(oneXMLNode)
            End If
        Next
    End Sub

    Public Sub moveFile(ByRef oneXMLNode As Xml.XmlNode)
        Dim oldFileNameAndPath As String = ""
        Dim newFileNameAndPath As String
        Try
            oldFileNameAndPath = oneXMLNode.FirstChild.Value
            ' relative filenames are defined from root folder.
            If Strings.Left(oldFileNameAndPath, 1) = "\" Then
                oldFileNameAndPath = lblRootPath.Text & oldFileNameAndPath
            End If

            ' New references are stored relative to the root, e.g. "\MySkin\Buttons\ok.png",
            ' matching the relative form recognised above.
            newFileNameAndPath = "\" & mNewSkinName

            ' Screen background elements always go to Backgrounds. Otherwise the first match wins,
            ' folder names before file-name suffixes: "\Old\Custom\ok-norm.png" goes to Custom,
            ' while "C:\x\ok-norm.png" goes to Buttons.
            If oneXMLNode.Name = "Screen_BackgroundImage" Then
                newFileNameAndPath = newFileNameAndPath & "\Backgrounds"
            ElseIf InStr(oldFileNameAndPath, "\Backgrounds\") Then
                newFileNameAndPath = newFileNameAndPath & "\Backgrounds"
            ElseIf InStr(oldFileNameAndPath, "\Buttons\") Then
                newFileNameAndPath = newFileNameAndPath & "\Buttons"
            ElseIf InStr(oldFileNameAndPath, "\Custom\") Then
                newFileNameAndPath = newFileNameAndPath & "\Custom"
            ElseIf InStr(oldFileNameAndPath, "\Graphics\") Then
                newFileNameAndPath = newFileNameAndPath & "\Graphics"
            ElseIf InStr(oldFileNameAndPath, "\Music\") Then
                newFileNameAndPath = newFileNameAndPath & "\Music"
            ElseIf InStr(oldFileNameAndPath, "\Sliders\") Then
                newFileNameAndPath = newFileNameAndPath & "\Sliders"
            ElseIf InStr(oldFileNameAndPath, "\Sounds\") Then
                newFileNameAndPath = newFileNameAndPath & "\Sounds"
            ElseIf InStr(oldFileNameAndPath, "\Thermostat\") Then
                newFileNameAndPath = newFileNameAndPath & "\Thermostat"
            ElseIf InStr(oldFileNameAndPath, "-pressed.") Then
                newFileNameAndPath = newFileNameAndPath & "\Buttons"
            ElseIf InStr(oldFileNameAndPath, "-norm.") Then
                newFileNameAndPath = newFileNameAndPath & "\Buttons"
            ElseIf InStr(oldFileNameAndPath, "-background.") Then
                newFileNameAndPath = newFileNameAndPath & "\Sliders"
            ElseIf InStr(oldFileNameAndPath, "-button.") Then
                newFileNameAndPath = newFileNameAndPath & "\Sliders"
            Else
                ' default move to normal graphic folder.
                newFileNameAndPath = newFileNameAndPath & "\Graphics"
            End If

            ' Only an existing file gets a category path plus a unique name; a missing one is
            ' redirected to the placeholder below.
            If File.Exists(oldFileNameAndPath) Then
                newFileNameAndPath = newFileNameAndPath & "\" & handle_duplicate_filenames(oldFileNameAndPath)
                Try
                    ' The relative target is joined onto the root path.
                    FileCopy(oldFileNameAndPath, lblRootPath.Text & "\" & newFileNameAndPath)
                Catch ex As Exception
                    MsgBox("Error Copying file: " & ex.Message, MsgBoxStyle.Critical)
                    ' A failed copy leaves this node's reference unchanged.
                    Exit Sub
                End Try
            Else
                ' file not found:
                newFileNameAndPath = "\" & mNewSkinName & "\nofile.png"
                ' The drop handler checks this count to decide whether to write nofile.png and
                ' warn the user.
                mLostFiles = mLostFiles + 1
            End If

            ' set the new file reference in the XML.
            oneXMLNode.FirstChild.Value = newFileNameAndPath

        Catch ex As Exception
            MsgBox("Error prosessing node: " & oneXMLNode.Name & " File: " & oldFileNameAndPath & " Error: " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the file name to use inside the skin. The same source path always gets the same
    ''' name, and a different source with the same bare name gets a numeric suffix. Example:
    ''' "C:\a\x.png" is stored as "x.png". Then "C:\b\x.png" finds "x.png" held by another path and
    ''' becomes "x-1.png", which is stored. A second "C:\a\x.png" matches its own entry and gets
    ''' "x.png" back. Because the suffix is built from the current name, a third clash turns
    ''' "x-1.png" into "x-1-2.png".
    ''' </summary>
    Public Function handle_duplicate_filenames(ByVal fileNameAndPath As String) As String
        Dim fileName As String = Path.GetFileName(fileNameAndPath)
        Dim i As Integer = 1

        'loop over the collection using the newly renamed file 
        'if the exists in the collection but not in the same subfolder, add a numeric suffix
        Do While (mFoundFilenames.Count > 0 AndAlso mFoundFilenames.Contains(fileName) AndAlso mFoundFilenames(fileName) <> fileNameAndPath)
            'find a name that is unique by adding increasing numeric suffixes
            'also is the existing file in my sub-folder?
            fileName = Path.GetFileNameWithoutExtension(fileName) & "-" & Trim(i) & Path.GetExtension(fileName)
            i += 1
        Loop

        ' A name that was reused for the same source is already stored, so only new names are
        ' added.
        If mFoundFilenames.Count = 0 OrElse Not mFoundFilenames.Contains(fileName) Then
            mFoundFilenames.Add(fileNameAndPath, fileName)
            Debug.WriteLine("filename=" + fileName + " Path= " + fileNameAndPath)
        End If

        Return fileName
    End Function
#End Region

#Region "Help"

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        MsgBox("Copyright 2013 Kari Nordvik" & vbCrLf & vbCrLf & "www.skinworks.example", MsgBoxStyle.Information)
    End Sub

    Private Sub ExplenationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExplenationToolStripMenuItem.Click
        ' Shows the help form without blocking this one.
        helpForm.Show()
    End Sub

#End Region

#Region "Set Skin Name radio buttons"

    Private Sub txtNewSkin_TextChanged(sender As Object, e As EventArgs) Handles txtNewSkin.TextChanged
        ' Typing a name switches the option to the custom name, so ProssessProjectFile uses
        ' txtNewSkin rather than the project file's name.
        optSkinUseNew.Checked = True
    End Sub
#End Region

End Class
