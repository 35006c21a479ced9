''' <summary>Job 12: the instructions' rich-text editor.</summary>
Public Class InstructionsTests

    <Fact>
    Public Sub TheInstructionsAreFormattedEditedImportedAndSaved()
        ' The text file is for the plain-text import near the end; the RTF file is deleted first
        ' so the check after Save As reads a file written by this run, and File.Delete does
        ' nothing when the file is missing.
        Dim sText As String = Path.Combine(TestMedia.Folder, "instructions.txt")
        File.WriteAllText(sText, "Listen twice.")
        Dim sRtf As String = Path.Combine(TestMedia.Folder, "instructions.rtf")
        File.Delete(sRtf)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                f.MnuFileNew.PerformClick()
                f.MnuContentInstructions.PerformClick()
                Assert.True(f.PnlInstructionsR.Visible)
                Dim rtb As RichTextBox = f.RtfInstructions
                rtb.Text = "Alpha beta gamma"
                Assert.True(f.BtnRtfSaveAs.Visible)
                rtb.Select(0, 5)
                ' Alpha, the first five characters, is selected again after every button so each
                ' style lands on the same range; the four styles add up, as the next assert
                ' expects.
                For Each btn As Button In {f.BtnRtfBold, f.BtnRtfItalics, f.BtnRtfUnderlined, f.BtnRtfStrike}
                    btn.PerformClick()
                    rtb.Select(0, 5)
                Next
                Assert.Equal(FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline Or FontStyle.Strikeout, rtb.SelectionFont.Style)
                f.BtnRtfBold.PerformClick()
                rtb.Select(0, 5)
                Assert.False(rtb.SelectionFont.Bold)
                Dim fSize As Single = rtb.SelectionFont.SizeInPoints
                f.BtnRtfSizePlus.PerformClick()
                rtb.Select(0, 5)
                ' Int rounds the expected size down: a font at 8.25 points is expected at 9 after
                ' one click.
                Assert.Equal(Int(fSize + 1), rtb.SelectionFont.SizeInPoints)
                Assert.Equal(FontStyle.Italic Or FontStyle.Underline Or FontStyle.Strikeout, rtb.SelectionFont.Style)
                f.BtnRtfSizeMinus.PerformClick()
                rtb.Select(6, 4)
                f.BtnRtfCentre.PerformClick()
                Assert.Equal(HorizontalAlignment.Center, rtb.SelectionAlignment)
                Ui.Answer("OK", "OK", "OK")
                f.BtnRtfFont.PerformClick()
                f.BtnRtfTextColor.PerformClick()
                f.BtnRtfBackcolor.PerformClick()
                Assert.Equal(0, Ui.Messages.Count)

                ' Characters 6 to 10 are "beta " with its space, so the cut leaves "Alpha gamma"
                ' and pasting at the start gives "beta Alpha gamma".
                rtb.Select(6, 5)
                f.BtnRtfCut.PerformClick()
                Assert.Equal("Alpha gamma", rtb.Text)
                rtb.Select(0, 0)
                f.BtnRtfPaste.PerformClick()
                Assert.Equal("beta Alpha gamma", rtb.Text)
                ' Mono's undo takes a character more than the paste back: the test asks only that it
                ' takes the paste back and that redo brings it again.
                f.BtnRtfUndo.PerformClick()
                Assert.DoesNotContain("beta", rtb.Text)
                f.BtnRtfRedo.PerformClick()
                Assert.StartsWith("beta", rtb.Text)
                ' The text is set again because undo and redo need not give it back exactly;
                ' characters 11 to 15 are then "gamma".
                rtb.Text = "beta Alpha gamma"
                rtb.Select(11, 5)
                f.BtnRtfCopy.PerformClick()
                Assert.Equal("gamma", Clipboard.GetText())

                Ui.Answer(sRtf)
                f.BtnRtfSaveAs.PerformClick()
                Assert.StartsWith("{\rtf", File.ReadAllText(sRtf))
                Ui.Answer(sText)
                f.BtnRtfImport.PerformClick()
                Assert.Equal("Listen twice.", rtb.Text.TrimEnd())
                ' Importing the file saved above brings back the text it held; TrimEnd allows for
                ' a line end the loaded text may carry.
                Ui.Answer(sRtf)
                f.BtnRtfImport.PerformClick()
                Assert.Equal("beta Alpha gamma", rtb.Text.TrimEnd())
                f.BtnRtfOK.PerformClick()
                Assert.False(f.PnlInstructionsR.Visible)
            End Sub)
    End Sub
End Class
