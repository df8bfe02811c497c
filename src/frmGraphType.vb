''' <summary>
''' Asks for the name and graph type of a new graph tab.
''' </summary>
Public Class frmGraphType

    ''' <summary>
    ''' The graph type picked; lstGraphType lists the types in the order of enumGraphType.
    ''' </summary>
    Friend ReadOnly Property GraphType As enumGraphType
        Get
            Return CType(lstGraphType.SelectedIndex, enumGraphType)
        End Get
    End Property

#Region " Form events "
    Private Sub frmGraphType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstGraphType.SelectedIndex = 0
    End Sub
#End Region

End Class
