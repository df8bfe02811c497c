' Stand-in for the maker's controls library (WRDB.Controls.CollapsibleSplitter): a split container
' whose fixed panel (Panel1 if none is fixed) can be collapsed and expanded again.
Namespace Global.WRDB.Controls

    ''' <summary>
    ''' SplitContainer that collapses its fixed panel and restores the splitter on expanding.
    ''' </summary>
    Public Class CollapsibleSplitter
        Inherits SplitContainer

#Region "Properties"
        Private intExpandedDistance As Integer

        Public Property AnimationDelay As Integer
        Public Property AnimationStep As Integer
        Public Property UseAnimations As Boolean
        Public Property VisualStyle As VisualStyles

        ''' <summary>
        ''' Splitter distance when expanded; while expanded it is the current splitter distance.
        ''' </summary>
        Public Property ExpandedDistance As Integer
            Get
                Return If(IsCollapsed, intExpandedDistance, SplitterDistance)
            End Get
            Set(ByVal value As Integer)
                intExpandedDistance = value
                If Not IsCollapsed Then RestoreDistance()
            End Set
        End Property

        ''' <summary>
        ''' True while the fixed panel (Panel1 if none is fixed) is hidden.
        ''' </summary>
        Public Property IsCollapsed As Boolean
            Get
                Return If(FixedPanel = FixedPanel.Panel2, Panel2Collapsed, Panel1Collapsed)
            End Get
            Set(ByVal value As Boolean)
                If value = IsCollapsed Then Return
                If value Then intExpandedDistance = SplitterDistance
                If FixedPanel = FixedPanel.Panel2 Then Panel2Collapsed = value Else Panel1Collapsed = value
                If Not value Then RestoreDistance()
            End Set
        End Property
#End Region

#Region "Methods"
        ''' <summary>
        ''' Collapses the panel if expanded, else expands it; the splitter counts as moved.
        ''' </summary>
        Public Sub ToggleState()
            IsCollapsed = Not IsCollapsed
            OnSplitterMoved(New SplitterEventArgs(0, 0, SplitterDistance, 0))
        End Sub

        ''' <summary>
        ''' Moves the splitter to ExpandedDistance when that fits the current size.
        ''' </summary>
        Private Sub RestoreDistance()
            Dim intMax As Integer = If(Orientation = Orientation.Vertical, Width, Height) - Panel2MinSize - SplitterWidth
            If intExpandedDistance >= Panel1MinSize AndAlso intExpandedDistance <= intMax Then SplitterDistance = intExpandedDistance
        End Sub
#End Region

    End Class

End Namespace
