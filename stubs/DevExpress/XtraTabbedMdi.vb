' Stand-in for DevExpress.XtraTabbedMdi (the commercial WinForms suite's tabbed MDI manager): it watches the MDI
' parent's active child; the documents stay ordinary MDI child windows. Written from SoftKuB2's calls only.
Namespace DevExpress.XtraTabbedMdi

    Public Class XtraTabbedMdiManager
        Inherits Component
        Implements ISupportInitialize

        Private _parent As Form
        Private _active As Form

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property HeaderLocation As DevExpress.XtraTab.TabHeaderLocation
        Public Property ClosePageButtonShowMode As DevExpress.XtraTab.ClosePageButtonShowMode

        ''' <summary>Raised whenever the MDI parent's active child changes, also to none when the last one closes.</summary>
        Public Event SelectedPageChanged As EventHandler

        Public Property MdiParent As Form
            Get
                Return _parent
            End Get
            Set(ByVal value As Form)
                If _parent IsNot Nothing Then RemoveHandler _parent.MdiChildActivate, AddressOf ChildActivate
                _parent = value
                If _parent IsNot Nothing Then AddHandler _parent.MdiChildActivate, AddressOf ChildActivate
            End Set
        End Property

        Private Sub ChildActivate(ByVal sender As Object, ByVal e As EventArgs)
            Dim child = _parent.ActiveMdiChild
            If child IsNot Nothing Then
                RemoveHandler child.FormClosed, AddressOf ChildClosed
                AddHandler child.FormClosed, AddressOf ChildClosed
            End If
            Check()
        End Sub

        ''' <summary>While a child closes it may still be the active one: look again once it is gone.</summary>
        Private Sub ChildClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
            RemoveHandler DirectCast(sender, Form).FormClosed, AddressOf ChildClosed
            If _parent IsNot Nothing AndAlso _parent.IsHandleCreated AndAlso Not _parent.IsDisposed Then
                _parent.BeginInvoke(New MethodInvoker(AddressOf Check))
            End If
        End Sub

        Private Sub Check()
            If _parent Is Nothing OrElse _parent.IsDisposed Then Return
            Dim child = _parent.ActiveMdiChild
            If child IsNot Nothing AndAlso child.IsDisposed Then child = Nothing
            If child Is _active Then Return
            _active = child
            RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
