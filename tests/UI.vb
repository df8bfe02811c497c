Imports System.Threading

''' <summary>
''' Runs test code on one UI thread with a message loop, as the program runs. A modal dialog that
''' appears meanwhile is handed to DialogHandler if a test set one; otherwise it is closed and its
''' text kept in Messages, so a test can see that the program reported an error.
''' </summary>
Friend Module UI

    Private Host As Form
    Private ReadOnly Ready As New ManualResetEvent(False)
    Friend ReadOnly Messages As New List(Of String)
    Friend DialogHandler As Func(Of Form, Boolean)
    Private Stuck As String

    Friend Sub Run(ByVal Action As Action)
        If Host Is Nothing Then
            Dim t As New Thread(
                Sub()
                    Host = New Form With {.ShowInTaskbar = False, .Size = New Size(10, 10)}
                    Dim tmr As New Windows.Forms.Timer With {.Interval = 100}
                    AddHandler tmr.Tick, AddressOf CloseDialogs
                    tmr.Start()
                    AddHandler Host.Shown, Sub() Ready.Set()
                    Application.Run(Host)
                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            Ready.WaitOne()
        End If
        If Stuck IsNot Nothing Then Throw New TimeoutException("An earlier test did not finish; " & Stuck)
        Messages.Clear()
        Dim Err As Exception = Nothing
        Dim Pending As IAsyncResult = Host.BeginInvoke(New Action(Sub()
                        Try
                            Action()
                        Catch ex As Exception
                            Err = ex
                        Finally
                            DialogHandler = Nothing
                            CloseAll()
                        End Try
                    End Sub))
        If Not Pending.AsyncWaitHandle.WaitOne(TimeSpan.FromMinutes(1)) Then
            ' the UI thread stays busy, so the tests after this one cannot run
            Stuck = "open forms: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name))
            Throw New TimeoutException("The test did not finish; " & Stuck)
        End If
        If Err IsNot Nothing Then Throw New Exception(Err.Message, Err)
    End Sub

    ''' <summary>
    ''' Lets queued window messages and timers run.
    ''' </summary>
    Friend Sub DoEvents(Optional ByVal Times As Integer = 5)
        For i As Integer = 1 To Times
            Application.DoEvents()
            Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>
    ''' Closes the windows a test left open, unmodified so that no save prompt keeps them.
    ''' </summary>
    Private Sub CloseAll()
        For Each frm As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
            If frm Is Host Then Continue For
            If TypeOf frm Is frmGraph Then DirectCast(frm, frmGraph)._IsModified = False
            frm.Close()
            frm.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Lets window messages run until the condition holds (at most Seconds).
    ''' </summary>
    Friend Sub WaitUntil(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 30)
        Dim Limit As Date = Now.AddSeconds(Seconds)
        Do Until Condition() OrElse Now > Limit
            DoEvents(1)
        Loop
    End Sub

    ''' <summary>
    ''' Clicks a menu or toolbar item as the mouse does (PerformClick under Mono skips the
    ''' strip's ItemClicked and toggles a check before it).
    ''' </summary>
    Friend Sub Click(ByVal Item As ToolStripItem)
        GetType(ToolStripItem).GetMethod("HandleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Item, {1, EventArgs.Empty})
    End Sub

    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>A private field of the object's class or of a class it derives from.</summary>
    Private Function Field(ByVal Obj As Object, ByVal Name As String) As Object
        Dim t As Type = Obj.GetType
        Do While t.GetField(Name, Hidden) Is Nothing
            t = t.BaseType
        Loop
        Return t.GetField(Name, Hidden).GetValue(Obj)
    End Function

    ''' <summary>The file dialog that the form shows, or Nothing.</summary>
    Private Function FileDialogOf(ByVal frm As Form) As FileDialog
        Return TryCast(frm.GetType.GetField("owner", Hidden)?.GetValue(frm), FileDialog)
    End Function

    ''' <summary>
    ''' Whether Mono is still filling the file list of the form's file dialog, on a thread of its own:
    ''' a dialog closed meanwhile can hang that thread and this one.
    ''' </summary>
    Private Function Filling(ByVal frm As Form) As Boolean
        Dim dlg As FileDialog = FileDialogOf(frm)
        If dlg Is Nothing Then Return False
        Dim Worker As Thread = Field(Field(dlg, "vfs"), "worker")
        Return Worker IsNot Nothing AndAlso Worker.IsAlive
    End Function

    ''' <summary>
    ''' Answers a file dialog with FileName (several each in quotes) and opens or saves; if it is still
    ''' open two seconds later (Mono at times passes over the click), closes it with the names and OK.
    ''' With FileType (an extension) it first picks the file type that lists it. False for a form that
    ''' is no file dialog.
    ''' </summary>
    Friend Function AnswerFile(ByVal frm As Form, ByVal FileName As String, Optional ByVal FileType As String = "") As Boolean
        Dim dlg As FileDialog = FileDialogOf(frm)
        If dlg Is Nothing Then Return False
        If TypeOf frm.Tag Is Date Then
            If Now < CDate(frm.Tag).AddSeconds(2) Then Return True
            ' the click was passed over: the names and OK are given as the button gives them
            GetType(FileDialog).GetField("fileNames", Hidden).SetValue(dlg, FileName.Split(""""c).Select(Function(n) n.Trim).Where(Function(n) n <> "").ToArray)
            GetType(FileDialog).GetField("disable_form_closed_event", Hidden).SetValue(dlg, True)
            frm.DialogResult = DialogResult.OK
            Return True
        End If
        Dim Types As ComboBox = Field(dlg, "fileTypeComboBox")
        Dim i As Integer = Types.Items.Cast(Of Object).ToList.FindIndex(Function(t) FileType <> "" AndAlso t.ToString.ToLower.Contains("*" & FileType))
        If i >= 0 AndAlso Types.SelectedIndex <> i Then
            Types.SelectedIndex = i ' the list is filled again before the answer
            Return True
        End If
        CType(Field(dlg, "fileNameComboBox"), ComboBox).Text = FileName
        frm.Tag = Now
        ' from the dialog's own loop, where the dialogs that saving opens are answered
        frm.BeginInvoke(New Action(AddressOf CType(Field(dlg, "openSaveButton"), Button).PerformClick))
        Return True
    End Function

    ''' <summary>
    ''' Each tick, every open modal dialog is offered to the handler (again while it stays open);
    ''' one it does not take is closed and its text kept. A handler that opens dialogs itself
    ''' should do so through BeginInvoke, since the timer does not tick while it runs.
    ''' </summary>
    Private Sub CloseDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
            If frm Is Host OrElse Not frm.Modal OrElse Not frm.Visible OrElse frm.IsDisposed OrElse Filling(frm) Then Continue For
            Try
                If DialogHandler IsNot Nothing AndAlso DialogHandler(frm) Then Continue For
            Catch ex As Exception
                Messages.Add("DialogHandler: " & ex.Message)
            End Try
            Dim fld = frm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Messages.Add(frm.Text & ": " & If(fld Is Nothing, "", CStr(fld.GetValue(frm))))
            frm.DialogResult = DialogResult.Cancel
            frm.Close()
        Next
    End Sub

End Module
