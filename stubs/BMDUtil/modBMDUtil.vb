' Stand-in for the maker's BMD utility program (BMDUtil.exe), which Tools > BMD Utility starts
' from the program folder: a plain window in its place.
Imports System.Windows.Forms

Module modBMDUtil

    ''' <summary>
    ''' Shows a window saying what it stands in for.
    ''' </summary>
    Sub Main()
        Dim frm As New Form With {.Text = "BMD Utility"}
        frm.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleCenter,
                         .Text = "This window stands in for the BMD utility program, which is not installed on this machine."})
        Application.Run(frm)
    End Sub

End Module
