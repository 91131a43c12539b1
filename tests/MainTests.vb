''' <summary>
''' One test a job, through Main as the program joins it. A MsgBox is modal: only a test that closes it reaches one.
''' </summary>
Public Class MainTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own random folder and its
    ''' own form, and Dispose removes both.
    ''' </summary>
    Private ReadOnly temp As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Images and new skins live under root, while project files go to temp\project, outside it.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(temp, "skins")
    Private ReadOnly form As New HSTouchConsolidate.Main()

    Public Sub New()
        Directory.CreateDirectory(root)
        ' Main reads its skin root from this label, so new skins are expected under root, as the
        ' root\MyHouse checks show.
        form.lblRootPath.Text = root
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' The recursive delete also removes project files, their .BAK copies and the skins that
        ' were built.
        Directory.Delete(temp, True)
    End Sub

    Private Sub MakeImage(relative As String)
        Dim file As String = Path.Combine(root, relative)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        ' Each image holds its own relative path as text, so reading a copy shows its source. For
        ' example, Graphics\logo-1.png reads "old/other/logo.png".
        System.IO.File.WriteAllText(file, relative)
    End Sub

    Private Function MakeProject(name As String, body As String) As String
        Dim file As String = Path.Combine(temp, "project", name & ".xml")
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        ' The file name without ".xml" becomes the default skin name, MyHouse in the first test.
        System.IO.File.WriteAllText(file, "<Project>" & body & "</Project>")
        Return file
    End Function

    Private Function Text(xml As Xml.XmlDocument, tag As String) As String
        ' Only the first match is read, so each tag appears once per project. A missing tag fails
        ' the test.
        Return xml.GetElementsByTagName(tag)(0).InnerText
    End Function

    <Fact>
    Public Sub Drop_ConsolidatesTheProjectIntoANewSkin()
        MakeImage("old/misc/screen.png")
        MakeImage("old/Buttons/b.png")
        MakeImage("old/misc/knob-button.png")
        MakeImage("old/misc/logo.png")
        MakeImage("old/other/logo.png")
        ' Paths are backslashed and rooted at the skins folder. missing.png has no file,
        ' SIFilename is empty, and OtherImage is a tag left unrewritten.
        Dim project As String = MakeProject("MyHouse",
            "<Screen_BackgroundImage>\old\misc\screen.png</Screen_BackgroundImage>" &
            "<ImageFile>\old\Buttons\b.png</ImageFile>" &
            "<BackImageFile>\old\misc\knob-button.png</BackImageFile>" &
            "<ImageFileSelected>\old\misc\logo.png</ImageFileSelected>" &
            "<BackImageFileSelected>\old\other\logo.png</BackImageFileSelected>" &
            "<PointerImageFile>\old\missing.png</PointerImageFile>" &
            "<SIFilename></SIFilename>" &
            "<OtherImage>\old\misc\logo.png</OtherImage>")

        Assert.True(form.ProssessProjectFile(project))

        Dim skin As String = Path.Combine(root, "MyHouse")
        ' All eight subfolders must exist, even those that get no file.
        For Each subfolder In {"Backgrounds", "Buttons", "Custom", "Graphics", "Music", "Sliders", "Sounds", "Thermostat"}
            Assert.True(Directory.Exists(Path.Combine(skin, subfolder)), subfolder)
        Next
        Assert.Equal("old/misc/screen.png", System.IO.File.ReadAllText(Path.Combine(skin, "Backgrounds", "screen.png")))
        Assert.Equal("old/Buttons/b.png", System.IO.File.ReadAllText(Path.Combine(skin, "Buttons", "b.png")))
        ' The folder depends on tag and path: the BackImageFile knob-button.png lands in Sliders,
        ' not Buttons.
        Assert.Equal("old/misc/knob-button.png", System.IO.File.ReadAllText(Path.Combine(skin, "Sliders", "knob-button.png")))
        Assert.Equal("old/misc/logo.png", System.IO.File.ReadAllText(Path.Combine(skin, "Graphics", "logo.png")))
        ' Two different sources named logo.png collide in Graphics, so the second one gets "-1".
        Assert.Equal("old/other/logo.png", System.IO.File.ReadAllText(Path.Combine(skin, "Graphics", "logo-1.png")))
        ' This reads the private counter by reflection. The value 1 is the missing pointer image;
        ' the empty SIFilename is not counted.
        Assert.Equal(1, GetType(HSTouchConsolidate.Main).GetField("mLostFiles", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form))

        Dim xml As New Xml.XmlDocument()
        xml.Load(project)
        Assert.Equal("\MyHouse\Backgrounds\screen.png", Text(xml, "Screen_BackgroundImage"))
        Assert.Equal("\MyHouse\Buttons\b.png", Text(xml, "ImageFile"))
        Assert.Equal("\MyHouse\Sliders\knob-button.png", Text(xml, "BackImageFile"))
        Assert.Equal("\MyHouse\Graphics\logo.png", Text(xml, "ImageFileSelected"))
        Assert.Equal("\MyHouse\Graphics\logo-1.png", Text(xml, "BackImageFileSelected"))
        ' An image that is not found is pointed at nofile.png in the new skin.
        Assert.Equal("\MyHouse\nofile.png", Text(xml, "PointerImageFile"))
        Assert.Equal("", Text(xml, "SIFilename"))
        Assert.Equal("\old\misc\logo.png", Text(xml, "OtherImage"))
        ' The backup keeps the text as it was before rewriting.
        Assert.Contains("<PointerImageFile>\old\missing.png</PointerImageFile>", System.IO.File.ReadAllText(project & ".BAK"))
    End Sub

    <Fact>
    Public Sub Drop_OfAnUnreadableProjectLeavesItInPlace()
        ' The unclosed ImageFile element makes the XML unparsable.
        Dim project As String = MakeProject("Broken", "<ImageFile>")
        Dim original As String = System.IO.File.ReadAllText(project)
        ' Its MsgBoxes are closed as they show.
        Dim closer As New Timer With {.Interval = 200, .Enabled = True}
        ' While the call blocks, this WinForms timer closes every open form except the one under
        ' test, every 200 ms.
        AddHandler closer.Tick, Sub() Application.OpenForms.OfType(Of Form)().Where(Function(f) f IsNot form).ToList().ForEach(Sub(f) f.Close())

        Assert.False(form.ProssessProjectFile(project))

        ' The timer is disposed first so it stops ticking before the checks run.
        closer.Dispose()
        Assert.Equal(original, System.IO.File.ReadAllText(project))
        Assert.False(System.IO.File.Exists(project & ".BAK"))
    End Sub

    ''' <summary>
    ''' The same form remembers each source path across calls.
    ''' </summary>
    <Fact>
    Public Sub DuplicateFilenames_SameSourceKeepsItsNameAndOthersGetSuffixes()
        Assert.Equal("logo.png", form.handle_duplicate_filenames("\a\logo.png"))
        Assert.Equal("logo-1.png", form.handle_duplicate_filenames("\b\logo.png"))
        ' Both "logo" and "logo-1" are taken, so the third source gets a further suffix:
        ' "logo-1-2".
        Assert.Equal("logo-1-2.png", form.handle_duplicate_filenames("\c\logo.png"))
        ' Repeating a source returns the name it already received.
        Assert.Equal("logo.png", form.handle_duplicate_filenames("\a\logo.png"))
        Assert.Equal("logo-1.png", form.handle_duplicate_filenames("\b\logo.png"))
    End Sub

    <Fact>
    Public Sub TypingASkinName_SelectsUseAndNamesTheNextSkin()
        Dim project As String = MakeProject("MyHouse", "")

        ' Setting Text raises TextChanged, which must check optSkinUseNew.
        form.txtNewSkin.Text = "Typed"

        Assert.True(form.optSkinUseNew.Checked)
        Assert.True(form.ProssessProjectFile(project))
        Assert.True(Directory.Exists(Path.Combine(root, "Typed", "Graphics")))
        ' The typed name replaces the project's name as the skin folder.
        Assert.False(Directory.Exists(Path.Combine(root, "MyHouse")))
    End Sub

    <Fact>
    Public Sub HelpExplanation_OpensTheHelpWindow()
        form.ExplenationToolStripMenuItem.PerformClick()

        ' Single also asserts that exactly one help window is open.
        Dim help = Application.OpenForms.OfType(Of HSTouchConsolidate.helpForm)().Single()
        Assert.True(help.Visible)
        help.Close()
    End Sub
End Class
