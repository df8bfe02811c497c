''' <summary>
''' About box: product name, version and copyright, all read from the assembly.
''' </summary>
Public Class frmAbout

#Region " Form events "
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With My.Application.Info
                Me.Text = "About " & .Title
                lblInfo.Text = String.Format("{0}{3}{3}Version {1}{3}{3}{2}", .ProductName, .Version, .Copyright, vbCrLf)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
