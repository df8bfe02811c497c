''' <summary>
''' Asks where and how the graph image is sent (clipboard, file, another application or Word).
''' </summary>
Public Class frmImage

    ''' <summary>
    ''' Where the image goes, in the order of the items of cboFormat.
    ''' </summary>
    Friend Enum enumFormat
        Metafile
        Bitmap
        File
        Application
        Word
    End Enum

    ''' <summary>
    ''' Lists the layouts here rather than in Load, so that the caller can pick one through cboLayout.Text,
    ''' and restores the choices that mnuFileImage_Click saved last time.
    ''' </summary>
    Friend Sub New()
        InitializeComponent()
        cboLayout.Items.Add("(Single graph per page)")
        cboLayout.Items.AddRange(Layouts.Keys.ToArray())
        cboLayout.SelectedIndex = 0
        chkResize.Checked = CBool(GetSetting(REGAPP, "SendToImage", "Resize", CStr(False)))
        txtResolution.Text = GetSetting(REGAPP, "SendToImage", "Resolution", txtResolution.Text)
        cboFormat.SelectedIndex = CInt(GetSetting(REGAPP, "SendToImage", "Format", "0"))
        chkResize_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The resolution and size count only for a resized image.
    ''' </summary>
    Private Sub chkResize_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkResize.CheckedChanged
        For Each ctl As Control In New Control() {txtResolution, txtWidth, txtHeight}
            ctl.Enabled = chkResize.Checked
        Next
    End Sub

End Class
