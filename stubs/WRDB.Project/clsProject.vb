' Stand-in for the maker's project library (WRDB.Project.clsProject): an open WRDB project and
' its database.
Namespace Global.WRDB.Project

    Public Class clsProject
        Public Property DB As DBProviders.clsDB
    End Class

End Namespace
