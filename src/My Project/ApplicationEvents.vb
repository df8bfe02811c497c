Namespace My

    ''' <summary>
    ''' The file named on the command line is the one the main form opens once it is shown.
    ''' </summary>
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If e.CommandLine.Count > 0 Then My.Forms.frmGraph.LoadFile = e.CommandLine(0)
        End Sub

    End Class

End Namespace
