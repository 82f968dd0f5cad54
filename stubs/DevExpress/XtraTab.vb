' Stand-in for DevExpress.XtraTab (the commercial WinForms suite's tab control), built on
' System.Windows.Forms.TabControl, written from SoftKuB2's calls only.
Namespace DevExpress.XtraTab

    ''' <summary>
    ''' Only two modes exist in this stub; the DevExpress enum has more, such as
    ''' InActiveTabPageHeader and InTabControlHeader.
    ''' </summary>
    Public Enum ClosePageButtonShowMode
        [Default]
        InAllTabPageHeaders
    End Enum

    ''' <summary>
    ''' Only Top and Bottom exist here, while the DevExpress TabHeaderLocation also offers Left and
    ''' Right.
    ''' </summary>
    Public Enum TabHeaderLocation
        Top
        Bottom
    End Enum

    Public Class TabPageChangingEventArgs
        Inherits EventArgs

        Public ReadOnly Property PrevPage As XtraTabPage
        Public ReadOnly Property Page As XtraTabPage
        Public Property Cancel As Boolean

        Public Sub New(ByVal prevPage As XtraTabPage, ByVal page As XtraTabPage)
            Me.PrevPage = prevPage
            Me.Page = page
        End Sub
    End Class

    Public Class XtraTabPage
        Inherits TabPage
    End Class

    ''' <summary>
    ''' This stub has only Count, the indexer, AddRange, IndexOf and enumeration; the DevExpress
    ''' page collection also has members such as Add and Remove.
    ''' </summary>
    Public Class XtraTabPageCollection
        Implements IEnumerable

        Private ReadOnly _owner As XtraTabControl

        Friend Sub New(ByVal owner As XtraTabControl)
            _owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _owner.BasePages.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As XtraTabPage
            Get
                Return CType(_owner.BasePages(index), XtraTabPage)
            End Get
        End Property

        Public Sub AddRange(ByVal pages As XtraTabPage())
            _owner.BasePages.AddRange(pages)
            _owner.OnPagesAdded()
        End Sub

        Public Function IndexOf(ByVal page As XtraTabPage) As Integer
            Return _owner.BasePages.IndexOf(page)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _owner.BasePages.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' A tab control whose SelectedPageChanging is raised before every switch, from a click or from
    ''' code, while the old page is still the selected one; e.Cancel keeps the old page.
    ''' </summary>
    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private _changing As Boolean
        Private _changingFrom As Integer
        Private _fromCode As Boolean
        Private _current As Integer = -1
        Private _pending As XtraTabPage

        Public Event SelectedPageChanging(ByVal sender As Object, ByVal e As TabPageChangingEventArgs)

        Public Shadows ReadOnly Property TabPages As XtraTabPageCollection

        Public Sub New()
            TabPages = New XtraTabPageCollection(Me)
        End Sub

        Friend ReadOnly Property BasePages As TabPageCollection
            Get
                Return MyBase.TabPages
            End Get
        End Property

        Public Property SelectedTabPageIndex As Integer
            Get
                If _changing Then Return _changingFrom
                Return CurrentIndex()
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= TabCount OrElse value = CurrentIndex() Then Exit Property
                If Not RaiseChanging(value) Then Exit Property
                SelectSilently(value)
            End Set
        End Property

        Public Property SelectedTabPage As XtraTabPage
            Get
                Dim i = SelectedTabPageIndex
                Return If(i < 0, Nothing, TabPages(i))
            End Get
            Set(ByVal value As XtraTabPage)
                Dim i = TabPages.IndexOf(value)
                If i < 0 Then
                    _pending = value
                Else
                    SelectedTabPageIndex = i
                End If
            End Set
        End Property

        Private Function CurrentIndex() As Integer
            If _current >= 0 AndAlso _current < TabCount Then Return _current
            Return If(TabCount > 0, Math.Max(0, MyBase.SelectedIndex), -1)
        End Function

        ''' <summary>Raises SelectedPageChanging; False when the handler cancelled the switch.</summary>
        Private Function RaiseChanging(ByVal index As Integer) As Boolean
            Dim from = CurrentIndex()
            If from < 0 OrElse from = index Then Return True
            Dim e As New TabPageChangingEventArgs(TabPages(from), TabPages(index))
            _changing = True
            _changingFrom = from
            Try
                RaiseEvent SelectedPageChanging(Me, e)
            Finally
                _changing = False
            End Try
            Return Not e.Cancel
        End Function

        Private Sub SelectSilently(ByVal index As Integer)
            _fromCode = True
            Try
                _current = index
                MyBase.SelectedIndex = index
            Finally
                _fromCode = False
            End Try
        End Sub

        Protected Overrides Sub OnSelecting(ByVal e As TabControlCancelEventArgs)
            If Not _fromCode AndAlso e.TabPageIndex >= 0 AndAlso e.Action = TabControlAction.Selecting Then
                If Not RaiseChanging(e.TabPageIndex) Then
                    e.Cancel = True
                    Return
                End If
            End If
            MyBase.OnSelecting(e)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If MyBase.SelectedIndex >= 0 Then _current = MyBase.SelectedIndex
            MyBase.OnSelectedIndexChanged(e)
        End Sub

        Friend Sub OnPagesAdded()
            If _pending IsNot Nothing AndAlso TabPages.IndexOf(_pending) >= 0 Then
                SelectSilently(TabPages.IndexOf(_pending))
                _pending = Nothing
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            OnPagesAdded()
        End Sub
    End Class

End Namespace
