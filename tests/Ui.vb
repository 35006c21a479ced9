Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' The program's window for the tests. VB's default form instances (My.Forms.FrmMain, FrmAbout...)
''' are per thread, so every test works on one UI thread that runs a message loop, through Run.
''' A modal dialog (message box, file dialog, input box, or one of the program's own forms) is
''' answered from the queue that Answer fills; one that nothing answers is cancelled and noted in
''' Messages, so that no test hangs.
''' </summary>
Public NotInheritable Class Ui
    Private Shared ctlMarshal As Control
    Private Shared ReadOnly qAnswers As New Queue(Of Action(Of Form))
    Private Shared ReadOnly lSeen As New List(Of Form)
    Private Shared ReadOnly dFirstSeen As New Dictionary(Of Form, Date)
    ''' <summary>The text of every message box shown, and a note for each dialog nothing answered.</summary>
    Public Shared ReadOnly Messages As New List(Of String)

    Private Shared Sub EnsureStarted()
        If ctlMarshal IsNot Nothing Then Exit Sub
        Dim evReady As New ManualResetEvent(False)
        Dim tUi As New Thread(
            Sub()
                ctlMarshal = New Control()
                ctlMarshal.CreateControl()
                Dim hForce As IntPtr = ctlMarshal.Handle
                Dim tmrDialogs As New Windows.Forms.Timer With {.Interval = 150}
                AddHandler tmrDialogs.Tick, AddressOf AnswerDialogs
                tmrDialogs.Start()
                evReady.Set()
                Application.Run()
            End Sub) With {.IsBackground = True}
        tUi.SetApartmentState(ApartmentState.STA)
        tUi.Start()
        evReady.WaitOne()
    End Sub

    Public Shared Sub Run(action As Action)
        SyncLock Messages
            EnsureStarted()
        End SyncLock
        ClearAnswers()
        Dim edi As ExceptionDispatchInfo = Nothing
        ctlMarshal.Invoke(New MethodInvoker(
            Sub()
                Try
                    action()
                Catch ex As Exception
                    edi = ExceptionDispatchInfo.Capture(If(TypeOf ex Is TargetInvocationException AndAlso ex.InnerException IsNot Nothing, ex.InnerException, ex))
                End Try
            End Sub))
        edi?.Throw()
    End Sub

    ''' <summary>The running window, My.Forms.FrmMain, shown (and so loaded) on first use.</summary>
    Public Shared ReadOnly Property Main As FrmMain
        Get
            Dim f As FrmMain = Study_RENTELIO_Editor.My.MyProject.Forms.FrmMain
            If Not f.Visible Then f.Show()
            Return f
        End Get
    End Property

    ''' <summary>Queues answers for the next dialogs: a button's text ("OK", "Yes"), a text to type
    ''' (a path for a file dialog, a value for an input box), or an action on the dialog itself.</summary>
    Public Shared Sub Answer(aDialog As Action(Of Form))
        Answer(New Object() {aDialog})
    End Sub

    Public Shared Sub Answer(ParamArray answers As Object())
        SyncLock qAnswers
            For Each oAnswer In answers
                If TypeOf oAnswer Is Action(Of Form) Then
                    qAnswers.Enqueue(CType(oAnswer, Action(Of Form)))
                Else
                    Dim sAnswer As String = CStr(oAnswer)
                    qAnswers.Enqueue(Sub(f) TypeAnswer(f, sAnswer))
                End If
            Next
        End SyncLock
    End Sub

    Private Shared Sub ClearAnswers()
        SyncLock qAnswers
            qAnswers.Clear()
        End SyncLock
        Messages.Clear()
    End Sub

    Private Shared Sub AnswerDialogs(sender As Object, e As EventArgs)
        Dim fDialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not lSeen.Contains(f))
        If fDialog Is Nothing Then Exit Sub
        ' A dialog is answered once it has stood for a moment, as a user's would be.
        If Not dFirstSeen.ContainsKey(fDialog) Then dFirstSeen(fDialog) = Date.Now
        If Date.Now - dFirstSeen(fDialog) < TimeSpan.FromSeconds(0.3) Then Exit Sub
        dFirstSeen.Remove(fDialog)
        lSeen.Add(fDialog)
        AddHandler fDialog.FormClosed, Sub() lSeen.Remove(fDialog)
        Dim sText As String = DialogText(fDialog)
        If fDialog.GetType().Name.Contains("MessageBox") Then Messages.Add(sText)
        Dim aAnswer As Action(Of Form) = Nothing
        SyncLock qAnswers
            If qAnswers.Count > 0 Then aAnswer = qAnswers.Dequeue()
        End SyncLock
        ' The answer runs from the message queue, not in this tick: a dialog it opens is answered by
        ' the next ticks.
        ctlMarshal.BeginInvoke(New MethodInvoker(
            Sub()
                Try
                    If aAnswer Is Nothing Then Throw New InvalidOperationException("unanswered")
                    aAnswer(fDialog)
                Catch ex As Exception
                    Messages.Add(ex.ToString() & ": " & sText)
                    fDialog.DialogResult = DialogResult.Cancel
                End Try
            End Sub))
    End Sub

    ''' <summary>A message box's text, else the dialog's title.</summary>
    Private Shared Function DialogText(f As Form) As String
        Dim fiText As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(fiText IsNot Nothing, CStr(fiText.GetValue(f)), f.Text)
    End Function

    Private Shared Sub TypeAnswer(f As Form, sAnswer As String)
        Dim aControls As List(Of Control) = AllControls(f)
        Dim btn As Button = aControls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = sAnswer)
        If btn IsNot Nothing Then
            btn.PerformClick()
            Exit Sub
        End If
        Dim ctlText As Control = aControls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
        If ctlText Is Nothing Then ctlText = aControls.OfType(Of TextBox)().FirstOrDefault(Function(c) c.Visible AndAlso Not c.ReadOnly)
        ctlText.Text = sAnswer
        btn = aControls.OfType(Of Button)().FirstOrDefault(Function(b) {"Open", "Save", "OK"}.Contains(b.Text.Replace("&", "")))
        ' Mono's file dialog makes its thumbnails on a thread that holds a lock while it waits on
        ' this one, and closing takes that lock: the dialog is closed holding it, between two
        ' thumbnails, so that the thread stops after the next.
        Dim oThumbnails As Object = aControls.Where(Function(c) c.GetType().Name = "MWFFileView").
            Select(Function(c) c.GetType().GetField("thumbCreator", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c)).FirstOrDefault(Function(o) o IsNot Nothing)
        Dim oLock As Object = oThumbnails?.GetType().GetField("lockobject", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oThumbnails)
        If oLock Is Nothing Then
            btn.PerformClick()
            Exit Sub
        End If
        Do Until Monitor.TryEnter(oLock)
            Application.DoEvents()
        Loop
        Try
            btn.PerformClick()
        Finally
            Monitor.Exit(oLock)
        End Try
    End Sub

    Private Shared Function AllControls(ctlParent As Control) As List(Of Control)
        Dim lControls As New List(Of Control)
        For Each ctl As Control In ctlParent.Controls
            lControls.Add(ctl)
            lControls.AddRange(AllControls(ctl))
        Next
        Return lControls
    End Function

    ''' <summary>A mouse click at (x, y) of a control: its Click and MouseClick events.</summary>
    Public Shared Sub Click(ctl As Control, x As Integer, y As Integer)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        Invoke(ctl, "OnClick", e)
        Invoke(ctl, "OnMouseClick", e)
    End Sub

    ''' <summary>A request for a control's context menu, as the menu key or a right click makes it.</summary>
    Public Shared Sub RightClick(ctl As Control)
        Invoke(ctl, "WndProc", Message.Create(ctl.Handle, &H7B, ctl.Handle, New IntPtr(-1)))
    End Sub

    ''' <summary>A click on a tab control's last page header, its "+ Add" page.</summary>
    Public Shared Sub ClickLastTab(tc As TabControl)
        Dim r As Rectangle = tc.GetTabRect(tc.TabCount - 1)
        Click(tc, r.X + r.Width \ 2, r.Y + r.Height \ 2)
    End Sub

    ''' <summary>Calls a member of the form that is not public, as the program's own code does.</summary>
    Public Shared Function Invoke(target As Object, sName As String, ParamArray args As Object()) As Object
        Dim mi As MethodInfo = target.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).
            First(Function(m) m.Name = sName AndAlso m.GetParameters().Length = args.Length AndAlso
                m.GetParameters().Zip(args, Function(p, a) a Is Nothing OrElse If(p.ParameterType.IsByRef, p.ParameterType.GetElementType(), p.ParameterType).IsInstanceOfType(a)).All(Function(b) b))
        Return mi.Invoke(target, args)
    End Function

    ''' <summary>Reads a field of the form that is not public.</summary>
    Public Shared Function Field(target As Object, sName As String) As Object
        Return target.GetType().GetField(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(target)
    End Function
End Class
