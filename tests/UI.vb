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
        Messages.Clear()
        Dim Err As Exception = Nothing
        Host.Invoke(Sub()
                        Try
                            Action()
                        Catch ex As Exception
                            Err = ex
                        Finally
                            DialogHandler = Nothing
                        End Try
                    End Sub)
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

    Private Sub CloseDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
            If frm Is Host OrElse Not frm.Modal OrElse Not frm.Visible Then Continue For
            If DialogHandler IsNot Nothing AndAlso DialogHandler(frm) Then Continue For
            Dim fld = frm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Messages.Add(frm.Text & ": " & If(fld Is Nothing, "", CStr(fld.GetValue(frm))))
            frm.DialogResult = DialogResult.Cancel
            frm.Close()
        Next
    End Sub

End Module
