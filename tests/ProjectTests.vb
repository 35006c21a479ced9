Imports System.IO.Compression
Imports System.Threading

''' <summary>Jobs 2 and 3 and the start with a project: File > New, Save, Save As and Open.</summary>
Public Class ProjectTests


    ''' <summary>A new project with every item type, made through the panels as a user makes it: a
    ''' 20-second WAV, two bookmarks, a subtitle, an image with its picture, instructions, and a
    ''' lesson with an HTML picture and two exercises holding the activity types.</summary>
    Friend Shared Function BuildProject() As FrmMain
        ' One 32 by 24 picture serves as the image item and, copied, as the lesson's map.png.
        Dim sPicture As String = TestMedia.Png("slide.png", 32, 24)
        Dim f As FrmMain = Ui.Main
        f.MnuFileNew.PerformClick()
        ' A 20-second track: at 10 px a second it spans x 40 to 240 of the timeline.
        MediaTests.OpenTrack(f, f.MnuContentFileAudio, TestMedia.Wav("project.wav", 20))
        TimelineTests.OpenPanel(f, f.MnuContentBookmarks)
        For Each iSecond As Integer In {2, 9}
            ' x = 40 + seconds × 10, so 60 for second 2 and 130 for second 9.
            Ui.Click(f.PicGraphe, 40 + iSecond * 10, 100)
            Ui.ClickLastTab(f.TabBookmarks)
            ' The bookmark just added is at TabCount - 2, one tab before the last.
            TimelineTests.Item(Of XTabBookmark)(f.TabBookmarks, f.TabBookmarks.TabCount - 2).TxtBookmarkName.Text = "At " & iSecond
        Next
        TimelineTests.OpenPanel(f, f.MnuContentSubtitles)
        Ui.ClickLastTab(f.TabSubtitles)
        Dim xSubtitle As XTabSubtitle = TimelineTests.Item(Of XTabSubtitle)(f.TabSubtitles, 0)
        ' The TimeSpan parts are days, hours, minutes, seconds and milliseconds: 4.5 s.
        xSubtitle.TimeShow = New TimeSpan(0, 0, 0, 4, 500)
        xSubtitle.TimeHide = TimeSpan.FromSeconds(7)
        xSubtitle.TxtSubtitle.Text = "Hello there"
        TimelineTests.OpenPanel(f, f.MnuContentImages)
        Ui.ClickLastTab(f.TabImages)
        Ui.Answer(sPicture)
        TimelineTests.Item(Of XTabImage)(f.TabImages, 0).BtnImageSelect.PerformClick()
        f.MnuContentInstructions.PerformClick()
        f.RtfInstructions.Text = "Read carefully."
        ' AProjectIsSavedAndComesBackAfterNewAndFromTheCommandLine checks this box again after
        ' reopening.
        f.ChkInstClose.Checked = True

        f.MnuContentExercise.PerformClick()
        ' The copy has to be there for the description's img tag below to find it.
        File.Copy(sPicture, Path.Combine(f.sMyRentelioFolder, "images", "map.png"), True)
        f.TxtRootName.Text = "Trip"
        ' The "/images/map.png" source is why lesson zips and packages carry images/map.png.
        f.TxtRootDescription.Text = "See <img src=""/images/map.png"">"
        f.BtnRootValid.PerformClick()
        For iExercise As Integer = 0 To 1
            LessonTests.ClickNode(f, f.TreLesson.Nodes(0))
            ' Run twice from the root node, giving two exercises.
            f.PopRootExerciseAdd.PerformClick()
        Next
        ' Activity nodes follow the order given, so Nodes(0).Nodes(0).Nodes(2) below is the gap
        ' fill.
        LessonTests.AddActivities(f, f.TreLesson.Nodes(0).Nodes(0), f.PopExAddDescription, f.PopExAddTextArea, f.PopExAddGapfill)
        LessonTests.AddActivities(f, f.TreLesson.Nodes(0).Nodes(1), f.PopExAddQuestion, f.PopExAddMatches, f.PopExAddChoices)
        LessonTests.ClickNode(f, f.TreLesson.Nodes(0).Nodes(0).Nodes(2))
        ' The gap is marked inline with a gap tag; AssertProject reads the same text back.
        f.TxtActGapfill.Text = "A <gap>big</gap> city."
        f.BtnActGapfillOK.PerformClick()
        LessonTests.ClickNode(f, f.TreLesson.Nodes(0).Nodes(1).Nodes(0))
        LessonTests.AnswerQuestion("Where?", "London")
        f.BtnActQuestionAdd.PerformClick()
        f.BtnActQuestionOK.PerformClick()
        Return f
    End Function

    ''' <summary>Checks that the window holds what BuildProject put in it.</summary>
    Friend Shared Sub AssertProject(f As FrmMain)
        Assert.Equal("project.wav", f.TxtMediaFilename.Text)
        Assert.Equal("00:20.000", f.LblMediaDuration.Text)
        ' Three tabs are the two bookmarks plus the one tab of a new project.
        Assert.Equal(3, f.TabBookmarks.TabCount)
        Assert.Equal("At 9", TimelineTests.Item(Of XTabBookmark)(f.TabBookmarks, 1).TxtBookmarkName.Text)
        ' Tab 1 is the bookmark at second 9, clicked at x 130.
        Assert.Equal(TimeSpan.FromSeconds(9), TimelineTests.Item(Of XTabBookmark)(f.TabBookmarks, 1).Time)
        Dim xSubtitle As XTabSubtitle = TimelineTests.Item(Of XTabSubtitle)(f.TabSubtitles, 0)
        ' TrimEnd lets trailing line breaks of the box pass.
        Assert.Equal("Hello there", xSubtitle.TxtSubtitle.Text.TrimEnd())
        Assert.Equal(New TimeSpan(0, 0, 0, 4, 500), xSubtitle.TimeShow)
        Assert.Equal(TimeSpan.FromSeconds(7), xSubtitle.TimeHide)
        Dim xImage As XTabImage = TimelineTests.Item(Of XTabImage)(f.TabImages, 0)
        Assert.Equal("slide.png", Path.GetFileName(xImage.Fullname))
        Assert.True(File.Exists(xImage.Fullname))
        Assert.Equal("Read carefully.", f.RtfInstructions.Text.TrimEnd())
        Dim oLesson As FrmMain.exerciseobject = LessonTests.Lesson(f)
        Assert.Equal("Trip", oLesson.name)
        ' Each exercise's set types, joined with "|", in the order they were added.
        Assert.Equal({"description|textarea|gapfill", "questions|matches|choices"}, oLesson.exercises.Select(Function(x) String.Join("|", x.sets.Select(Function(s) s.type))).ToArray())
        Assert.Equal("A <gap>big</gap> city.", oLesson.exercises(0).sets(2).gapfill.gaptext)
        Assert.Equal("London", oLesson.exercises(1).sets(0).questions(0).answer)
        ' Three activity nodes under the second exercise, the question included.
        Assert.Equal(3, f.TreLesson.Nodes(0).Nodes(1).Nodes.Count)
        Assert.True(File.Exists(Path.Combine(f.sMyRentelioFolder, "images", "map.png")))
    End Sub

    <Fact>
    Public Sub AProjectIsSavedAndComesBackAfterNewAndFromTheCommandLine()
        Dim sFolder As String = Directory.CreateDirectory(Path.Combine(TestMedia.Folder, "projects")).FullName
        Dim sProject As String = Path.Combine(sFolder, "trip.smp")
        Dim sCopy As String = Path.Combine(sFolder, "trip copy.smp")
        ' This folder becomes HOME for the second start of the program below.
        Dim sHome As String = Directory.CreateDirectory(Path.Combine(TestMedia.Folder, "home")).FullName
        Ui.Run(
            Sub()
                Dim f As FrmMain = BuildProject()
                Ui.Answer(sProject, "OK")
                f.MnuFileSaveAs.PerformClick()
                Assert.Contains("File successfully saved.", Ui.Messages)
                Using zipProject As ZipArchive = ZipFile.OpenRead(sProject)
                    ' A saved project is a zip of the documents, the images and the master track.
                    Assert.Equal({"documents/json.content", "documents/json.exercise", "images/map.png", "images/slide.png", "track/project.wav"},
                                 zipProject.Entries.Select(Function(x) x.FullName).OrderBy(Function(x) x).ToArray())
                End Using

                f.MnuFileNew.PerformClick()
                Assert.Equal(1, f.TabBookmarks.TabCount)
                Assert.Null(LessonTests.Lesson(f))
                Assert.Equal("", f.RtfInstructions.Text)
                ' Deleting the picture before Open makes the open project put it back.
                File.Delete(Path.Combine(f.sMyRentelioFolder, "images", "map.png"))
                Ui.Answer(sProject)
                f.MnuFileOpen.PerformClick()
                ' The title carries the project's name without its .smp extension.
                Assert.Equal("Study RENTELIO Editor - trip", f.Text)
                AssertProject(f)
                Assert.True(f.ChkInstClose.Checked)
                Ui.Answer("Cancel")
                ' Opening again with Cancel keeps the project as it was.
                f.MnuFileOpen.PerformClick()
                AssertProject(f)

                Ui.Answer("OK", "OK")
                f.MnuFileSave.PerformClick()
                f.MnuFileSave.PerformClick()
                ' Two saves leave a single trip.bak beside the project.
                Assert.Equal({"trip.bak"}, Directory.GetFiles(sFolder, "*.bak").Select(Function(s) Path.GetFileName(s)).ToArray())
                Ui.Answer(sCopy, "OK")
                f.MnuFileSaveAs.PerformClick()
                Assert.True(File.Exists(sCopy))
                ' Save As moves the title to the new name.
                Assert.Equal("Study RENTELIO Editor - trip copy", f.Text)
            End Sub)

        ' A new start of the program with the project as its argument unpacks it into the
        ' user's documents: its master track and its picture.
        Dim psiStart As New ProcessStartInfo("mono", "StudyRENTELIOEditor.exe " & sCopy) With {.UseShellExecute = False}
        ' HOME points at the test folder, so "My RENTELIO documents" is made there.
        psiStart.EnvironmentVariables("HOME") = sHome
        Using pStart As Process = Process.Start(psiStart)
            Dim sDocuments As String = Path.Combine(sHome, "My RENTELIO documents")
            Dim dLimit As Date = Date.Now.AddSeconds(60)
            ' VB's And binds tighter than Or, so the loop stops when both files exist or when the
            ' minute is over.
            Do Until File.Exists(Path.Combine(sDocuments, "Content", "project.wav")) And File.Exists(Path.Combine(sDocuments, "images", "slide.png")) Or Date.Now > dLimit
                Thread.Sleep(500)
            Loop
            ' The program must still be running once the files are there.
            Assert.False(pStart.HasExited)
            pStart.Kill()
            Assert.True(File.Exists(Path.Combine(sDocuments, "images", "map.png")))
            ' The loop ended because the files appeared, not because the minute ran out.
            Assert.True(Date.Now < dLimit)
        End Using
    End Sub

    <Fact>
    Public Sub OpeningAFileThatIsNotAProjectGivesItsMessage()
        Dim sNotProject As String = Path.Combine(TestMedia.Folder, "notes.smp")
        ' Plain text under a project extension is not a zip.
        File.WriteAllText(sNotProject, "not a zip")
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Ui.Answer(sNotProject, "OK")
                f.MnuFileOpen.PerformClick()
                ' The message shown carries the name of the exception the open raised.
                Assert.Contains(Ui.Messages, Function(s) s.Contains("InvalidDataException"))
            End Sub)
    End Sub
End Class
