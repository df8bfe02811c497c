' Shows a modal information box that the user can hide for good, with one saved flag per caption
' under the SECTIONNAME settings section. ShowInfoMsg builds, shows and disposes the form, then
' reads that flag. Load closes the form at once if the flag is set, and otherwise resizes it to
' fit the text. FormClosed writes the flag, and ResetAllInfoMsgs deletes the whole section.
Option Explicit On

Public Class frmInfoMsg
  Friend Const SECTIONNAME As String = "InfoMsgHidden"

  Friend Shared Function ShowInfoMsg(ByVal Caption As String, _
                                     ByVal MessageTextFormat As String, ByVal ParamArray Args() As Object) _
                                     As Boolean
    Dim newmsg As New frmInfoMsg(Caption, MessageTextFormat, Args)

    newmsg.StartPosition = FormStartPosition.CenterScreen
    Application.UseWaitCursor = False
    newmsg.ShowDialog()
    newmsg.Dispose()
    ' The flag is read after the dialog closes, so this returns False as soon as the user ticks
    ' hide.
    Return (Not CBool(GetSetting(REGAPP, SECTIONNAME, Caption, CStr(False))))

  End Function

  Friend Shared Sub ResetAllInfoMsgs()
    Try
      ' Errors are swallowed, so a reset with nothing saved is harmless.
      DeleteSetting(REGAPP, SECTIONNAME, Nothing)
    Catch ex As Exception
    End Try
  End Sub
  
  Friend Shared Function InfoMsgHidden(ByVal Caption As String) _
                                     As Boolean
    Return CBool(GetSetting(REGAPP, SECTIONNAME, Caption, CStr(False)))
  End Function

  Private Sub frmInfoBox_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    If chkHide.Checked Then
      ' Only a checked box is saved, so unchecking it never clears an existing flag.
      SaveSetting(REGAPP, SECTIONNAME, Me.Text, CStr(chkHide.Checked))
    End If
  End Sub

  Private Sub frmInfoBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim orgHeight As Integer
    Dim newHeight As Integer

    orgHeight = Me.Size.Height

    If CBool(GetSetting(REGAPP, SECTIONNAME, Me.Text, CStr(False))) Then
      Me.Close()
      Exit Sub
    End If

    newHeight = TextRenderer.MeasureText(lblInfo.Text, _
                 lblInfo.Font, _
                 New System.Drawing.Size(lblInfo.Width, Int32.MaxValue), _
                 TextFormatFlags.WordBreak Or TextFormatFlags.WordEllipsis).Height

    Using g As System.Drawing.Graphics = lblInfo.CreateGraphics()
      ' Text height at the label's width, plus 5 pixels of padding.
      newHeight = CInt(g.MeasureString(lblInfo.Text, lblInfo.Font, lblInfo.Width).Height + 5)
    End Using
    lblInfo.Height = newHeight
    Me.ClientSize = New Size(Me.Width, newHeight + (btnClose.Height * 3))
    ' Moves the form up by half its growth to keep it centred; for example, growing by 100 moves
    ' it up 50.
    Me.Location = New Point(Me.Location.X, CInt(Me.Location.Y - ((Me.Size.Height - orgHeight) / 2)))

    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
    Me.Opacity = 100
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  Public Sub New(ByVal Caption As String, ByVal MessageTextFormat As String, ByVal ParamArray Args() As Object)
    Me.InitializeComponent()

    Me.Text = Caption
    ' CRLF is first collapsed to CR, and every CR is then expanded to CRLF, so both forms end up
    ' as CRLF, as does a literal "\n".
    lblInfo.Text = StringFormat(MessageTextFormat.Replace(Chr(13) & Chr(10), Chr(13)).Replace(Chr(13), Chr(13) & Chr(10)).Replace("\n", Chr(13) & Chr(10)), Args)

    ' Keeps the form invisible until Load has resized and moved it.
    Me.Opacity = 0
  End Sub
End Class
