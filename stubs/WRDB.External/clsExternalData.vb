' Stand-in for the maker's external-database library (WRDB.External.clsExternalData): connections
' to non-WRDB databases (here SQLite database files) kept in the settings, and the mapping of their
' tables' fields to the standard WRDB fields.
Namespace Global.WRDB.External

    ''' <summary>
    ''' Connections are kept in the settings section ExternalConnections (name = database file), and
    ''' each mapped table in ExternalMappings ("connection|table" = "WRDB field=table field;...").
    ''' </summary>
    Public Class clsExternalData

        Public Const CONNECTIONS As String = "ExternalConnections"
        Public Const MAPPINGS As String = "ExternalMappings"

        ''' <summary>
        ''' The WRDB fields a table is mapped to; those left unmapped hold nulls.
        ''' </summary>
        Public Shared ReadOnly Fields As String() = {"Station_ID", "Date_Time", "PCode", "Result", "RCode", "Depth_M", "LEW_Pct", "CCode", "LCode", "SCode", "QCode"}

        Public Sub New(ByVal WRDBProject As Project.clsProject)
        End Sub

        ''' <summary>
        ''' Shows the dialog that manages the connections and opens a mapped table for graphing.
        ''' </summary>
        Public Sub ShowManageConnections(ByVal Owner As Form, ByVal s As String)
            Using frm As New frmManageConnections
                frm.ShowDialog(Owner)
            End Using
        End Sub

        ''' <summary>
        ''' The table field kept for each mapped WRDB field of the connection's table.
        ''' </summary>
        Public Shared Function GetMapping(ByVal Connection As String, ByVal TableName As String) As Dictionary(Of String, String)
            Dim Map As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each Pair As String() In GetSetting(REGAPP, MAPPINGS, Connection & "|" & TableName, "").Split(";"c).Select(Function(p) p.Split("="c))
                If Pair.Length = 2 AndAlso Pair(1) <> "" Then Map(Pair(0)) = Pair(1)
            Next
            Return Map
        End Function

    End Class

End Namespace
