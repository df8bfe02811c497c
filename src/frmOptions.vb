''' <summary>
''' The program's general options, kept under REGAPP\General.
''' </summary>
Public Class frmOptions

    ''' <summary>
    ''' The option check boxes; each is saved under its name less the "chk" prefix.
    ''' </summary>
    Private Function Options() As CheckBox()
        ' Load and OK both walk this same array, so each box is read and saved under the same key,
        ' for example chkAutoLoad under "AutoLoad".
        Return New CheckBox() {chkExpertMode, chkDisplaySeconds, chkAutoLoad, chkConfirmTables}
    End Function

#Region " Form and control events "
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            For Each chk As CheckBox In Options()
                ' Substring(3) drops the three-letter "chk" prefix, and a setting never saved
                ' reads as False.
                chk.Checked = CBool(GetSetting(REGAPP, "General", chk.Name.Substring(3), CStr(False)))
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            For Each chk As CheckBox In Options()
                SaveSetting(REGAPP, "General", chk.Name.Substring(3), CStr(chk.Checked))
            Next
            ' Only these two options are also copied into the running program's values at once;
            ' AutoLoad and ConfirmTables are only written to the settings.
            ExpertMode = chkExpertMode.Checked
            DisplaySeconds = chkDisplaySeconds.Checked
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnResetMsgs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetMsgs.Click
        frmInfoMsg.ResetAllInfoMsgs()
    End Sub
#End Region

End Class
