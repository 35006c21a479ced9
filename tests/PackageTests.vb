Imports System.IO.Compression
Imports System.Xml.Linq

''' <summary>Jobs 4, 5 and 6: the ZIP and RENTELIO packages and their import. In demo the build
''' menus are closed, so the tests begin behind that gate, at the handlers.</summary>
Public Class PackageTests

    ''' <summary>
    ''' Created on first use of the class; CreateDirectory also returns a folder that already
    ''' exists, so earlier runs do no harm.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(TestMedia.Folder, "packages")).FullName

    Private Shared Sub BuildRentelio(f As FrmMain, sPackage As String)
        Ui.Answer(sPackage, "OK")
        ' MnuFileBuildRENTELIO is disabled, as ARentelioPackageIsBuiltAndImportedBack asserts, so
        ' its click handler is called by name rather than through PerformClick.
        Ui.Invoke(f, "MnuFileBuildRENTELIO_Click", Nothing, EventArgs.Empty)
        ' The title and the text of the success message are joined by Environment.NewLine.
        Assert.Contains("RENTELIO" & Environment.NewLine & "File successfully generated.", Ui.Messages)
    End Sub

    ''' <summary>
    ''' Callers pass the file to import first, then one reply such as "OK" or "No" for each prompt
    ''' the import raises.
    ''' </summary>
    Private Shared Sub Import(f As FrmMain, ParamArray answers As Object())
        Ui.Answer(answers)
        Ui.Invoke(f, "MnuFileImportRENTELIO_Click", Nothing, EventArgs.Empty)
    End Sub

    Private Shared Sub WriteEntry(zipPackage As ZipArchive, sName As String, sText As String)
        ' Disposing the writer closes the entry's stream; an archive in Create mode allows only
        ' one open entry at a time, so each entry must be closed before the next CreateEntry.
        Using swEntry As New StreamWriter(zipPackage.CreateEntry(sName).Open())
            swEntry.Write(sText)
        End Using
    End Sub

    Private Shared Function Entries(sZip As String) As String()
        Using zipPackage As ZipArchive = ZipFile.OpenRead(sZip)
            ' Ordinal order puts capitals before lower case, so "Exercise.rentelio/..." sorts
            ' ahead of "imsmanifest.xml" in the expected arrays.
            Return zipPackage.Entries.Select(Function(x) x.FullName).OrderBy(Function(x) x, StringComparer.Ordinal).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub ARentelioPackageIsBuiltAndImportedBack()
        Dim sPackage As String = Path.Combine(Folder, "trip.rentelio")
        Ui.Run(
            Sub()
                Dim f As FrmMain = ProjectTests.BuildProject()
                Assert.False(f.MnuFileBuildRENTELIO.Enabled)
                BuildRentelio(f, sPackage)
                ' Ten entries: the exercise folder, the manifest, the instructions, the player,
                ' the master track, the image's picture and the .mfx named after the package.
                Assert.Equal({"Exercise.rentelio/exercises.json", "Exercise.rentelio/exercises.jsonp", "Exercise.rentelio/images/map.png", "Exercise.rentelio/info.txt",
                              "imsmanifest.xml", "instructions.rtf", "player/index.html", "project.wav", "slide.png", "trip.mfx"}, Entries(sPackage))
                Using zipPackage As ZipArchive = ZipFile.OpenRead(sPackage)
                    Dim xMfx As XDocument = XDocument.Load(zipPackage.GetEntry("trip.mfx").Open())
                    ' Annotations come in this order, with one bookmark element for each of the
                    ' two bookmarks.
                    Assert.Equal({"programtrack", "html", "bookmark", "bookmark", "image", "subtitle", "text"}, xMfx.Root.Elements("annotation").Select(Function(x) x.Element("type").Value).ToArray())
                    ' The later bookmark was clicked at second 9, written as the ISO 8601 duration
                    ' PT9S.
                    Assert.Equal("PT9S", xMfx.Root.Elements("annotation").Where(Function(x) x.Element("type").Value = "bookmark").Last().Element("starttime").Value)
                    ' No protected attribute is written when protection is off.
                    Assert.Null(xMfx.Root.Attribute("protected"))
                    Using srJsonp As New StreamReader(zipPackage.GetEntry("Exercise.rentelio/exercises.jsonp").Open())
                        ' The .jsonp file wraps the same data in a loadUnitData call.
                        Assert.StartsWith("loadUnitData({", srJsonp.ReadToEnd())
                    End Using
                End Using

                f.MnuFileNew.PerformClick()
                ' Importing into an empty project must bring back everything BuildProject made.
                Import(f, sPackage)
                ProjectTests.AssertProject(f)
                Assert.True(f.PnlBookmarks.Visible And f.PnlSubtitles.Visible And f.PnlImages.Visible)
                ' Importing does not open the build menu either.
                Assert.False(f.MnuFileBuildRENTELIO.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub AProtectedPackageIsRefusedOnImportAndItsFolderRemoved()
        Dim sPackage As String = Path.Combine(Folder, "locked.rentelio")
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                MediaTests.OpenTrack(f, f.MnuContentFileAudio, TestMedia.Wav("locked.wav", 3))
                ' The protection code is read from the bracket in the menu text: 1A2B3C4D ends up
                ' as the code attribute checked below.
                f.MnuSettingsProtectedRENTELIO.Checked = True
                f.MnuSettingsProtectionCode.Checked = True
                f.MnuSettingsProtectionCode.Text = "Protection code [1A2B3C4D]"
                Try
                    BuildRentelio(f, sPackage)
                Finally
                    f.MnuSettingsProtectedRENTELIO.Checked = False
                    f.MnuSettingsProtectionCode.Checked = False
                End Try
                Using zipPackage As ZipArchive = ZipFile.OpenRead(sPackage)
                    Dim xMfx As XDocument = XDocument.Load(zipPackage.GetEntry("locked.mfx").Open())
                    Assert.Equal("1", xMfx.Root.Attribute("protected").Value)
                    Assert.Equal("1A2B3C4D", xMfx.Root.Attribute("code").Value)
                End Using
                ' Only the package is passed: no further reply is given.
                Import(f, sPackage)
                Assert.Contains("Critical Error: Protected file..." & Environment.NewLine & "Sorry, it is not possible to edit this file...", Ui.Messages)
                ' The folder the refused package was unpacked into is gone.
                Assert.False(Directory.Exists(Path.Combine(f.sMyRentelioFolder, "Imported RENTELIO files", "locked")))
                ' One tab, as after File > New in ProjectTests, shows that no bookmark came in
                ' from the refused package.
                Assert.Equal(1, f.TabBookmarks.TabCount)
            End Sub)
    End Sub

    <Fact>
    Public Sub ALessonZipIsBuiltAndImportedAndItsJsonToo()
        Dim sZip As String = Path.Combine(Folder, "trip.zip")
        Dim sJsonFolder As String = Path.Combine(Folder, "json")
        Ui.Run(
            Sub()
                Dim f As FrmMain = ProjectTests.BuildProject()
                ' Called before any file is named, the zip build shows no message and writes no
                ' file.
                Ui.Invoke(f, "MnuFileBuildZip_Click", Nothing, EventArgs.Empty)
                Assert.Empty(Ui.Messages)
                Assert.False(File.Exists(sZip))
                Ui.Answer(sZip, "OK")
                ' The exercise content built by BuildExerciseContent is passed straight to
                ' SaveFileZip.
                Ui.Invoke(f, "SaveFileZip", Ui.Invoke(f, "BuildExerciseContent"))
                ' The lesson zip holds only the JSON and the picture named in the root
                ' description.
                Assert.Equal({"exercises.json", "images/map.png"}, Entries(sZip))

                f.MnuFileNew.PerformClick()
                ' The picture is deleted so that only the import can bring it back.
                File.Delete(Path.Combine(f.sMyRentelioFolder, "images", "map.png"))
                Import(f, sZip, "OK")
                Assert.Contains("File successfully imported.", Ui.Messages)
                Assert.Equal("Trip", LessonTests.Lesson(f).name)
                ' The second exercise's first set holds the question added by BuildProject.
                Assert.Equal("London", LessonTests.Lesson(f).exercises(1).sets(0).questions(0).answer)
                Assert.True(File.Exists(Path.Combine(f.sMyRentelioFolder, "images", "map.png")))

                ' ExtractToDirectory throws when a file already exists, so the folder of an
                ' earlier run is removed first.
                If Directory.Exists(sJsonFolder) Then Directory.Delete(sJsonFolder, True)
                ZipFile.ExtractToDirectory(sZip, sJsonFolder)
                f.MnuFileNew.PerformClick()
                File.Delete(Path.Combine(f.sMyRentelioFolder, "images", "map.png"))
                ' The loose exercises.json is imported with its images folder lying beside it.
                Import(f, Path.Combine(sJsonFolder, "exercises.json"))
                Assert.Equal("Trip", LessonTests.Lesson(f).name)
                ' The lesson root gets its two exercise nodes back.
                Assert.Equal(2, f.TreLesson.Nodes(0).Nodes.Count)
                Assert.True(File.Exists(Path.Combine(f.sMyRentelioFolder, "images", "map.png")))
            End Sub)
    End Sub

    <Fact>
    Public Sub AnUnknownFileAndAPackageWithoutManifestGiveTheirMessages()
        Dim sUnknown As String = Path.Combine(Folder, "notes.txt")
        File.WriteAllText(sUnknown, "notes")
        Dim sNoManifest As String = Path.Combine(Folder, "bare.rentelio")
        ' File.Delete does nothing for a missing file, and ZipFile.Open in Create mode fails on an
        ' existing one, so the old package goes first.
        File.Delete(sNoManifest)
        Using zipBare As ZipArchive = ZipFile.Open(sNoManifest, ZipArchiveMode.Create)
            ' The package holds an empty bare.mfx and no imsmanifest.xml.
            zipBare.CreateEntry("bare.mfx")
        End Using
        ' A manifest that names an .mfx beside the package's folder, which holds no .mfx of its own.
        Dim sElsewhere As String = Path.Combine(Folder, "elsewhere.rentelio")
        File.Delete(sElsewhere)
        Using zipElsewhere As ZipArchive = ZipFile.Open(sElsewhere, ZipArchiveMode.Create)
            ' The manifest's href climbs out of the package's folder with "../".
            WriteEntry(zipElsewhere, "imsmanifest.xml", "<manifest><resources><resource href=""../shared.mfx""/></resources></manifest>")
        End Using
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Import(f, sUnknown, "OK")
                Assert.Contains("Sorry, this file format is not supported...", Ui.Messages)
                Import(f, sNoManifest, "OK")
                Assert.Contains("Critical error: IMSManifest.xml..." & Environment.NewLine & "Manifest file missing in the RENTELIO file", Ui.Messages)
                ' A shared.mfx with an annotation of type "shared" is placed where "../" from the
                ' package's folder would reach.
                File.WriteAllText(Path.Combine(f.sMyRentelioFolder, "Imported RENTELIO files", "shared.mfx"), "<mfx><annotation><type>shared</type></annotation></mfx>")
                Import(f, sElsewhere, "OK")
                ' No message about an unknown entry means the "shared" annotation outside the
                ' package's folder was not read.
                Assert.DoesNotContain(Ui.Messages, Function(s) s.Contains("Unknown entry in the MFX file."))
            End Sub)
    End Sub

    <Fact>
    Public Sub OldContentOpensWhateverThePicturesItsPageNames()
        ' Old content is an .xml that holds a page and its pictures in Base64: the pictures are
        ' named after the page's img tags when there are as many of each.
        Dim sPackage As String = Path.Combine(Folder, "old.rentelio")
        ' Deleted first, because Create mode does not open an existing file.
        File.Delete(sPackage)
        Dim sPicture As String = Convert.ToBase64String(File.ReadAllBytes(TestMedia.Png("old.png", 4, 4)))
        ' Three pages with 0, 3 and 1 img tags; each content.xml carries one picture, so only the
        ' third page has as many tags as pictures.
        Dim aPages As String() = {"<p>No picture</p>", "<img src=""a.jpg""><img src=""b.jpg""><img src=""c.jpg"">", "<img src=""images/d.jpg"">"}
        Using zipOld As ZipArchive = ZipFile.Open(sPackage, ZipArchiveMode.Create)
            WriteEntry(zipOld, "imsmanifest.xml", "<manifest><resources><resource href=""old.mfx""/></resources></manifest>")
            ' Each html annotation names its own folder, 0/content.xml to 2/content.xml, from the
            ' index of the Select.
            WriteEntry(zipOld, "old.mfx", "<mfx>" & String.Concat(aPages.Select(Function(s, i) "<annotation><type>html</type><filename>" & i & "/content.xml</filename></annotation>")) & "</mfx>")
            For i As Integer = 0 To aPages.Length - 1
                ' The page goes in as Base64 of its UTF-8 bytes, next to the same Base64 picture
                ' for every page.
                WriteEntry(zipOld, i & "/content.xml", "<content><Html>" & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(aPages(i))) & "</Html><Image>" & sPicture & "</Image></content>")
            Next
        End Using
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                ' One "No" for each of the three pages.
                Import(f, sPackage, "No", "No", "No")
                Assert.Equal(3, Ui.Messages.Where(Function(s) s = "Old content found. Do you want to see the content?").Count())
                ' On page 2 the one picture takes the name from "images/d.jpg" without its folder
                ' and lands in the page's own folder.
                Assert.True(File.Exists(Path.Combine(f.sMyRentelioFolder, "Imported RENTELIO files", "old", "2", "d.jpg")))
            End Sub)
    End Sub
End Class
