' Stand-in for DevExpress.XtraTabbedMdi (the commercial WinForms suite's tabbed MDI manager): a strip of
' buttons docked in the MDI parent at HeaderLocation, one per shown MDI child with its title, the active one
' checked; a click on a button activates that child. The documents stay ordinary MDI child windows. Written
' from SoftKuB2's calls only.
Namespace DevExpress.XtraTabbedMdi

    Public Class XtraTabbedMdiManager
        Inherits Component
        Implements ISupportInitialize

        Private _parent As Form
        Private _active As Form
        Private WithEvents Tabs As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden,
                                                 .ShowItemToolTips = False, .Visible = False}

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property HeaderLocation As DevExpress.XtraTab.TabHeaderLocation
            Get
                Return If(Tabs.Dock = DockStyle.Bottom, DevExpress.XtraTab.TabHeaderLocation.Bottom, DevExpress.XtraTab.TabHeaderLocation.Top)
            End Get
            Set(ByVal value As DevExpress.XtraTab.TabHeaderLocation)
                Tabs.Dock = If(value = DevExpress.XtraTab.TabHeaderLocation.Bottom, DockStyle.Bottom, DockStyle.Top)
            End Set
        End Property

        Public Property ClosePageButtonShowMode As DevExpress.XtraTab.ClosePageButtonShowMode

        ''' <summary>Raised whenever the MDI parent's active child changes, also to none when the last one closes.</summary>
        Public Event SelectedPageChanged As EventHandler

        ''' <summary>
        ''' The strip shrinks the parent's MDI client area, being docked next to it. Mono also changes the
        ''' active child (Ctrl+F6, closing) without MdiChildActivate, so the parent is checked when idle too.
        ''' Mono raises Idle on every thread with a message loop (the wait form's too); only the parent's thread checks.
        ''' </summary>
        Public Property MdiParent As Form
            Get
                Return _parent
            End Get
            Set(ByVal value As Form)
                If _parent IsNot Nothing Then
                    RemoveHandler _parent.MdiChildActivate, AddressOf Check
                    RemoveHandler Application.Idle, AddressOf Check
                    _parent.Controls.Remove(Tabs)
                End If
                _parent = value
                If _parent IsNot Nothing Then
                    AddHandler _parent.MdiChildActivate, AddressOf Check
                    AddHandler Application.Idle, AddressOf Check
                    _parent.Controls.Add(Tabs)
                End If
            End Set
        End Property

        ''' <summary>Keeps the buttons in step with the shown children (in opening order), their titles and the active one.</summary>
        Private Sub Check(ByVal sender As Object, ByVal e As EventArgs)
            If _parent Is Nothing OrElse _parent.InvokeRequired Then Return
            If _parent.IsDisposed Then
                RemoveHandler Application.Idle, AddressOf Check
                Return
            End If
            Dim children = _parent.MdiChildren.Where(Function(f) f.Visible).ToList()
            For Each item In Tabs.Items.Cast(Of ToolStripItem)().Where(Function(i) Not children.Contains(i.Tag)).ToList()
                item.Dispose()
            Next
            Dim active = _parent.ActiveMdiChild
            If active IsNot Nothing AndAlso active.IsDisposed Then active = Nothing
            For Each child In children
                Dim item = CType(Tabs.Items.Cast(Of ToolStripItem)().FirstOrDefault(Function(i) i.Tag Is child), ToolStripButton)
                If item Is Nothing Then
                    item = New ToolStripButton With {.Tag = child}
                    Tabs.Items.Add(item)
                End If
                If item.Text <> child.Text Then item.Text = child.Text
                item.Checked = child Is active
            Next
            Tabs.Visible = children.Count > 0
            If active Is _active Then Return
            _active = active
            RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub Tabs_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Tabs.ItemClicked
            CType(e.ClickedItem.Tag, Form).Activate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
