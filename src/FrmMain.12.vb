Imports System.Speech
Imports System.Speech.Synthesis
Imports NAudio.Wave

Partial Public Class FrmMain
    Inherits Form

#Region "Declaration"

#End Region
End Class
