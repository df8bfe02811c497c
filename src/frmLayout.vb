''' <summary>
''' Page setup: the page layout used for printing and image output.
''' </summary>
Public Class frmLayout

    ''' <summary>
    ''' Name of the layout selected when the dialog opens.
    ''' </summary>
    Friend Property DefaultLayoutName As String

#Region " Form events "
    Private Sub frmLayout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cboLayout.Items.AddRange(Layouts.Keys.ToArray())
            cboLayout.Text = DefaultLayoutName
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A ticked chkHide hides the dialog from now on; mnuFilePrint_Click reads the flag.
    ''' </summary>
    Private Sub frmLayout_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If chkHide.Checked Then SaveSetting(REGAPP, frmInfoMsg.SECTIONNAME, "Page Setup", CStr(True))
    End Sub
#End Region

End Class
