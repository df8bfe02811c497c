' Stand-in for the maker's GIS map library (WRDBGisLib.dll, form WRDB.GIS.frmGIS): a plain window
' in place of the map, built into the program folder and loaded by the program at run time.
Imports System.Windows.Forms
Namespace Global.WRDB.GIS

    ''' <summary>
    ''' The GIS map window the main form opens by reflection with a String and a Boolean.
    ''' </summary>
    Public Class frmGIS
        Inherits Form

        Public Sub New(ByVal s As String, ByVal b As Boolean)
            Text = "GIS Map"
            Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleCenter,
                         .Text = "This window stands in for the GIS map, which is not installed on this machine."})
        End Sub

    End Class

End Namespace
