' Stand-in for the maker's GIS interface (WRDB.Interfaces.clsGIS): shows the map window.
Namespace Global.WRDB.Interfaces

    Public Class clsGIS

        Public Enum enumMode
            GRAPH_SELECT_SEGMENTS
        End Enum

        ''' <summary>
        ''' Shows the map window of the GIS library (WRDBGisLib.dll in the program folder) over the owner.
        ''' </summary>
        Public Sub ShowGIS(ByVal Owner As Form, ByVal Mode As enumMode, ByVal Data As Object, ByVal s As String)
            Dim Asm As Reflection.Assembly = Reflection.Assembly.LoadFrom(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(clsGIS).Assembly.Location), "WRDBGisLib.dll"))
            CType(Asm.CreateInstance("WRDB.GIS.frmGIS", True, Reflection.BindingFlags.CreateInstance, Nothing, {s, True}, Nothing, Nothing), Form).Show(Owner)
        End Sub

    End Class

End Namespace
