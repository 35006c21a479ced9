Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents PnlMediaL As System.Windows.Forms.Panel
    Friend WithEvents TmrAudio As System.Windows.Forms.Timer
    Friend WithEvents PicCursor As System.Windows.Forms.PictureBox
    Friend WithEvents PicSub As System.Windows.Forms.PictureBox
    Friend WithEvents PicImg As System.Windows.Forms.PictureBox
    Friend WithEvents PicBk As System.Windows.Forms.PictureBox
    Friend WithEvents PicGraphe As System.Windows.Forms.PictureBox
    Friend WithEvents LblMediaFilename As System.Windows.Forms.Label
    Friend WithEvents TxtMediaFilename As System.Windows.Forms.Label
    Friend WithEvents BtnPanelMedia As System.Windows.Forms.Button
    Friend WithEvents TrkZoom As System.Windows.Forms.TrackBar
    Friend WithEvents BtnAudioPlay As System.Windows.Forms.Button
    Friend WithEvents LblZoom1 As System.Windows.Forms.Label
    Friend WithEvents LblZoomX05 As System.Windows.Forms.Label
    Friend WithEvents LblZoomX025 As System.Windows.Forms.Label
    Friend WithEvents BtnAudioStop As System.Windows.Forms.Button
    Friend WithEvents LblZoomX4 As System.Windows.Forms.Label
    Friend WithEvents LblZoomX2 As System.Windows.Forms.Label
    Friend WithEvents LblMediaDuration As System.Windows.Forms.Label
    Friend WithEvents LblMediaPosition As System.Windows.Forms.Label
    Friend WithEvents PicPause As System.Windows.Forms.PictureBox
    Friend WithEvents PicPlay As System.Windows.Forms.PictureBox
    Friend WithEvents ChkExtraTime As System.Windows.Forms.CheckBox
    Friend WithEvents NumExtraTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents BtnPanelImages As System.Windows.Forms.Button
    Friend WithEvents TabImages As System.Windows.Forms.TabControl
    Friend WithEvents PagImageAdd As TabPage
    Friend WithEvents BtnPanelSubtitles As System.Windows.Forms.Button
    Friend WithEvents TabSubtitles As System.Windows.Forms.TabControl
    Friend WithEvents PagSubtitleAdd As System.Windows.Forms.TabPage
    Friend WithEvents ChkAutoSubtitle As System.Windows.Forms.CheckBox
    Friend WithEvents BtnSubtitlesExport As System.Windows.Forms.Button
    Friend WithEvents BtnSubtitlesImport As System.Windows.Forms.Button
    Friend WithEvents TabBookmarks As System.Windows.Forms.TabControl
    Friend WithEvents PagBookmarkAdd As System.Windows.Forms.TabPage
    Friend WithEvents BtnPanelBookmarks As System.Windows.Forms.Button
    Friend WithEvents BtnImportBks As System.Windows.Forms.Button
    Friend WithEvents BtnPanelContent As System.Windows.Forms.Button
    Friend WithEvents BtnNodeDown As System.Windows.Forms.Button
    Friend WithEvents BtnNodeUp As System.Windows.Forms.Button
    Friend WithEvents BtnPanelInstructions As System.Windows.Forms.Button
    Friend WithEvents ChkInstClose As System.Windows.Forms.CheckBox
    Friend WithEvents BtnRtfRedo As System.Windows.Forms.Button
    Friend WithEvents BtnRtfUndo As System.Windows.Forms.Button
    Friend WithEvents BtnRtfUnderlined As System.Windows.Forms.Button
    Friend WithEvents BtnRtfStrike As System.Windows.Forms.Button
    Friend WithEvents BtnRtfItalics As System.Windows.Forms.Button
    Friend WithEvents BtnRtfCentre As System.Windows.Forms.Button
    Friend WithEvents BtnRtfLeft As System.Windows.Forms.Button
    Friend WithEvents BtnRtfFont As System.Windows.Forms.Button
    Friend WithEvents BtnRtfSizePlus As System.Windows.Forms.Button

End Class
