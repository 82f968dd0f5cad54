' Stand-in for DevExpress.XtraBars and DevExpress.XtraBars.Ribbon (the commercial WinForms suite's ribbon, bar
' items, menus, galleries and application menu), built on ToolStrip, TabControl and Panel controls, written from
' SoftKuB2's calls only.
Namespace DevExpress.XtraBars

    Public Enum BarItemVisibility
        Always
        Never
        OnlyInCustomizing
        OnlyInRuntime
    End Enum

    Public Enum BarItemLinkAlignment
        [Default]
        Left
        Right
    End Enum

    Public Enum BarButtonStyle
        [Default]
        Check
        DropDown
        CheckDropDown
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(ByVal item As BarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As BarItem
    End Class

    Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal e As ItemClickEventArgs)

    ''' <summary>A list with AddRange that tells its owner when it changes.</summary>
    Public Class BarCollection(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)

        Friend Changed As Action
        Private _adding As Boolean

        Public Sub AddRange(ByVal items As IEnumerable(Of T))
            _adding = True
            Try
                For Each i In items
                    Add(i)
                Next
            Finally
                _adding = False
            End Try
            OnChanged()
        End Sub

        Private Sub OnChanged()
            If Not _adding AndAlso Changed IsNot Nothing Then Changed()
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            OnChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            OnChanged()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            MyBase.SetItem(index, item)
            OnChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            OnChanged()
        End Sub
    End Class

    Public Class BarItemLink
        Friend Sub New(ByVal item As BarItem, ByVal beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        Public ReadOnly Property Item As BarItem
        Public Property BeginGroup As Boolean
    End Class

    Public Class BarItemLinkCollection
        Inherits BarCollection(Of BarItemLink)

        Public Overloads Function Add(ByVal item As BarItem) As BarItemLink
            Return Add(item, False)
        End Function

        Public Overloads Function Add(ByVal item As BarItem, ByVal beginGroup As Boolean) As BarItemLink
            Dim link As New BarItemLink(item, beginGroup)
            MyBase.Add(link)
            Return link
        End Function
    End Class

    Public Class LinkPersistInfo
        Public Sub New(ByVal item As BarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As BarItem
    End Class

    ''' <summary>The designer's list of a sub item's links: each entry becomes a link.</summary>
    Public Class LinksInfo
        Inherits BarCollection(Of LinkPersistInfo)

        Private ReadOnly _links As BarItemLinkCollection

        Friend Sub New(ByVal links As BarItemLinkCollection)
            _links = links
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As LinkPersistInfo)
            MyBase.InsertItem(index, item)
            _links.Add(item.Item)
        End Sub
    End Class

    ''' <summary>A command shown by links in ribbon groups, menus, toolbars and the status bar.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class BarItem
        Inherits Component

        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _visibility As BarItemVisibility = BarItemVisibility.Always
        Private _imageIndex As Integer = -1
        Private _largeImageIndex As Integer = -1
        Private _glyph As Image
        Private _largeGlyph As Image
        Private _alignment As BarItemLinkAlignment

        ''' <summary>The tool strip items that show this item; they are updated when it changes.</summary>
        Friend ReadOnly Views As New List(Of ToolStripItem)
        Friend Owner As DevExpress.XtraBars.Ribbon.RibbonControl

        Public Event ItemClick As ItemClickEventHandler

        Public Property Name As String
        Public Property Id As Integer
        Public Property CategoryGuid As Guid
        Public Property RibbonStyle As DevExpress.XtraBars.Ribbon.RibbonItemStyles

        Public Property Alignment As BarItemLinkAlignment
            Get
                Return _alignment
            End Get
            Set(ByVal value As BarItemLinkAlignment)
                _alignment = value
                OnChanged()
            End Set
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                OnChanged()
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return _visibility
            End Get
            Set(ByVal value As BarItemVisibility)
                _visibility = value
                OnChanged()
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(ByVal value As Integer)
                _imageIndex = value
                OnChanged()
            End Set
        End Property

        Public Property LargeImageIndex As Integer
            Get
                Return _largeImageIndex
            End Get
            Set(ByVal value As Integer)
                _largeImageIndex = value
                OnChanged()
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return _glyph
            End Get
            Set(ByVal value As Image)
                _glyph = value
                OnChanged()
            End Set
        End Property

        Public Property LargeGlyph As Image
            Get
                Return _largeGlyph
            End Get
            Set(ByVal value As Image)
                _largeGlyph = value
                OnChanged()
            End Set
        End Property

        Friend ReadOnly Property IsVisible As Boolean
            Get
                Return _visibility = BarItemVisibility.Always OrElse _visibility = BarItemVisibility.OnlyInRuntime
            End Get
        End Property

        Friend Overridable ReadOnly Property IsChecked As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Clicks the item as a user does through one of its links.</summary>
        Public Sub PerformClick()
            If _enabled Then OnClick()
        End Sub

        Protected Overridable Sub OnClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub

        ''' <summary>Shows the item's new state in all of its links at once.</summary>
        Protected Sub OnChanged()
            For Each v In Views.ToArray()
                BarViews.Update(v)
            Next
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Private _down As Boolean

        Public Sub New()
        End Sub

        Public Property ButtonStyle As BarButtonStyle
        Public Property ActAsDropDown As Boolean
        Public Property DropDownControl As Component
        Public Property GroupIndex As Integer

        Public Property Down As Boolean
            Get
                Return _down
            End Get
            Set(ByVal value As Boolean)
                If _down = value Then Return
                _down = value
                OnChanged()
            End Set
        End Property

        Friend Overrides ReadOnly Property IsChecked As Boolean
            Get
                Return (ButtonStyle = BarButtonStyle.Check OrElse ButtonStyle = BarButtonStyle.CheckDropDown) AndAlso _down
            End Get
        End Property

        Protected Overrides Sub OnClick()
            ' A click toggles Down only for the Check style; in DevExpress a CheckDropDown button
            ' also toggles on a click, while here its Down changes only when code sets it.
            If ButtonStyle = BarButtonStyle.Check Then
                If GroupIndex = 0 Then
                    Down = Not Down
                Else
                    Down = True
                    If Owner IsNot Nothing Then
                        For Each other In Owner.Items.OfType(Of BarButtonItem)()
                            If other IsNot Me AndAlso other.GroupIndex = GroupIndex Then other.Down = False
                        Next
                    End If
                End If
            End If
            MyBase.OnClick()
        End Sub
    End Class

    Public Class BarCheckItem
        Inherits BarItem

        Private _checked As Boolean

        Public Sub New()
        End Sub

        ''' <summary>Raised whenever Checked changes, by a click or from code.</summary>
        Public Event CheckedChanged As ItemClickEventHandler

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                If _checked = value Then Return
                _checked = value
                OnChanged()
                RaiseEvent CheckedChanged(Me, New ItemClickEventArgs(Me))
            End Set
        End Property

        Friend Overrides ReadOnly Property IsChecked As Boolean
            Get
                Return _checked
            End Get
        End Property

        Protected Overrides Sub OnClick()
            Checked = Not Checked
            MyBase.OnClick()
        End Sub
    End Class

    ''' <summary>A menu of links: a drop-down button in the ribbon, a submenu in a menu.</summary>
    Public Class BarSubItem
        Inherits BarItem

        Public Sub New()
            LinksPersistInfo = New LinksInfo(ItemLinks)
            ItemLinks.Changed = AddressOf OnChanged
        End Sub

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
        Public ReadOnly Property LinksPersistInfo As LinksInfo

        Public Function AddItem(ByVal item As BarItem) As BarItemLink
            Return ItemLinks.Add(item)
        End Function
    End Class

    ''' <summary>An item with an editor; here it shows its caption.</summary>
    Public Class BarEditItem
        Inherits BarItem

        Public Sub New()
        End Sub

        Public Property Edit As DevExpress.XtraEditors.Repository.RepositoryItem
        ''' <summary>
        ''' EditValue is only stored: the link shows the caption as a label, whereas DevExpress
        ''' places an editor made from the Edit repository item in the link and shows this value in
        ''' it.
        ''' </summary>
        Public Property EditValue As Object
        Public Property EditHeight As Integer
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Sub New()
        End Sub

        Public Property TextAlignment As StringAlignment
        Public Property LeftIndent As Integer
        Public Property RightIndent As Integer
    End Class

    ''' <summary>A panel whose controls are shown inside a popup (the application menu's panes).</summary>
    Public Class PopupControlContainer
        Inherits Panel
        Implements ISupportInitialize

        Private _border As DevExpress.XtraEditors.Controls.BorderStyles

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Ribbon As DevExpress.XtraBars.Ribbon.RibbonControl

        Public Shadows Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
            Get
                Return _border
            End Get
            Set(ByVal value As DevExpress.XtraEditors.Controls.BorderStyles)
                _border = value
                ' DevExpress has several border styles (Simple, Flat, Style3D and others); here
                ' every value other than NoBorder gives the same single-line border.
                MyBase.BorderStyle = If(value = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Friend Enum ViewKind
        ''' <summary>In a ribbon group: the large image above the caption when the item has one.</summary>
        Large
        ''' <summary>In the quick access toolbar and the page header: small image and caption.</summary>
        Small
        ''' <summary>An entry of a drop-down menu.</summary>
        Menu
        ''' <summary>In the status bar.</summary>
        Status
    End Enum

    Friend Class ViewInfo
        Public Item As BarItem
        Public Ribbon As DevExpress.XtraBars.Ribbon.RibbonControl
        Public Kind As ViewKind
        ''' <summary>Kept at the strip's right end whatever the item's alignment (the page header links).</summary>
        Public AtRight As Boolean
    End Class

    ''' <summary>Makes and updates the tool strip items that show bar item links.</summary>
    Friend Module BarViews

        Friend Function Create(ByVal link As BarItemLink, ByVal ribbon As DevExpress.XtraBars.Ribbon.RibbonControl, ByVal kind As ViewKind) As ToolStripItem
            Dim item = link.Item
            Dim button = TryCast(item, BarButtonItem)
            ' Only a GalleryDropDown as DropDownControl gives the button a drop-down here; a popup
            ' menu or any other DropDownControl leaves a plain button that never opens it, while
            ' DevExpress opens the assigned popup.
            Dim gallery = If(button Is Nothing, Nothing, TryCast(button.DropDownControl, DevExpress.XtraBars.Ribbon.GalleryDropDown))
            Dim v As ToolStripItem
            If kind = ViewKind.Menu Then
                v = New ToolStripMenuItem()
            ElseIf TypeOf item Is BarSubItem OrElse gallery IsNot Nothing Then
                Dim dd As New ToolStripDropDownButton()
                If gallery IsNot Nothing Then dd.DropDown = gallery.CreatePopup()
                v = dd
            ElseIf TypeOf item Is BarStaticItem OrElse TypeOf item Is BarEditItem Then
                v = New ToolStripLabel()
            Else
                v = New ToolStripButton()
            End If
            v.Tag = New ViewInfo With {.Item = item, .Ribbon = ribbon, .Kind = kind}
            v.ImageScaling = ToolStripItemImageScaling.None
            ' RibbonStyle is not consulted for size: an item with a large image is shown large
            ' even if its RibbonStyle allows only small views, which DevExpress honours.
            If kind = ViewKind.Large AndAlso HasLargeImage(item) Then v.TextImageRelation = TextImageRelation.ImageAboveText
            ' A button with a gallery gets no click handler, so its ItemClick is never raised
            ' here; DevExpress raises it when the button part of a DropDown-style button is
            ' clicked.
            If Not (TypeOf item Is BarSubItem OrElse gallery IsNot Nothing OrElse TypeOf v Is ToolStripLabel) Then
                AddHandler v.Click, AddressOf ViewClick
            End If
            item.Views.Add(v)
            AddHandler v.Disposed, Sub() item.Views.Remove(v)
            Update(v)
            Return v
        End Function

        Private Sub ViewClick(ByVal sender As Object, ByVal e As EventArgs)
            DirectCast(DirectCast(sender, ToolStripItem).Tag, ViewInfo).Item.PerformClick()
        End Sub

        Private Function HasLargeImage(ByVal item As BarItem) As Boolean
            Return item.LargeGlyph IsNot Nothing OrElse item.LargeImageIndex >= 0
        End Function

        Private Function FromCollection(ByVal images As DevExpress.Utils.ImageCollection, ByVal index As Integer) As Image
            If images Is Nothing OrElse index < 0 OrElse index >= images.Images.Count Then Return Nothing
            Return images.Images(index)
        End Function

        Private Function ItemImage(ByVal info As ViewInfo) As Image
            Dim item = info.Item
            Dim ribbon = info.Ribbon
            If info.Kind = ViewKind.Large Then
                If item.LargeGlyph IsNot Nothing Then Return item.LargeGlyph
                Dim large = FromCollection(If(ribbon Is Nothing, Nothing, ribbon.LargeImages), item.LargeImageIndex)
                If large IsNot Nothing Then Return large
            End If
            If item.Glyph IsNot Nothing Then Return item.Glyph
            Return FromCollection(If(ribbon Is Nothing, Nothing, ribbon.Images), item.ImageIndex)
        End Function

        ''' <summary>A long caption under a large image is broken at the space nearest its middle.</summary>
        Private Function TwoLines(ByVal caption As String) As String
            If caption.Length < 9 OrElse Not caption.Contains(" ") Then Return caption
            Dim best = -1
            For i = 0 To caption.Length - 1
                If caption(i) = " "c AndAlso (best < 0 OrElse Math.Abs(i - caption.Length \ 2) < Math.Abs(best - caption.Length \ 2)) Then best = i
            Next
            Return caption.Substring(0, best) & vbLf & caption.Substring(best + 1)
        End Function

        ''' <summary>Copies the item's caption, state and image onto one of its views.</summary>
        Friend Sub Update(ByVal v As ToolStripItem)
            Dim info = DirectCast(v.Tag, ViewInfo)
            Dim item = info.Item
            v.Text = If(v.TextImageRelation = TextImageRelation.ImageAboveText, TwoLines(item.Caption), item.Caption)
            v.Enabled = item.Enabled
            If info.Kind <> ViewKind.Menu Then
                v.Alignment = If(info.AtRight OrElse item.Alignment = BarItemLinkAlignment.Right, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
            End If
            v.Available = item.IsVisible
            v.Image = ItemImage(info)
            If v.Image IsNot Nothing AndAlso info.Kind <> ViewKind.Menu AndAlso item.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText Then
                v.DisplayStyle = ToolStripItemDisplayStyle.Image
                v.ToolTipText = item.Caption
            Else
                v.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                v.AutoToolTip = False
                v.ToolTipText = ""
            End If
            If TypeOf v Is ToolStripButton Then DirectCast(v, ToolStripButton).Checked = item.IsChecked
            If TypeOf v Is ToolStripMenuItem Then DirectCast(v, ToolStripMenuItem).Checked = item.IsChecked
            Dim subItem = TryCast(item, BarSubItem)
            If subItem IsNot Nothing Then
                Dim dd = DirectCast(v, ToolStripDropDownItem)
                ClearItems(dd.DropDownItems)
                For Each link In subItem.ItemLinks
                    If link.BeginGroup AndAlso dd.DropDownItems.Count > 0 Then dd.DropDownItems.Add(New ToolStripSeparator())
                    dd.DropDownItems.Add(Create(link, info.Ribbon, ViewKind.Menu))
                Next
            End If
            Dim strip = v.Owner
            If strip Is Nothing Then Return
            If TypeOf strip.Parent Is DevExpress.XtraBars.Ribbon.GroupPanel Then DirectCast(strip.Parent, DevExpress.XtraBars.Ribbon.GroupPanel).Fit()
            ' The status bar's progress text shows at once, before the work it announces goes on.
            If info.Kind = ViewKind.Status AndAlso strip.IsHandleCreated AndAlso strip.Visible Then
                strip.PerformLayout()
                strip.Refresh()
            End If
        End Sub

        ''' <summary>Removes and disposes views (and their drop-down entries), so their items forget them.</summary>
        Friend Sub ClearItems(ByVal items As ToolStripItemCollection)
            For Each it In items.Cast(Of ToolStripItem)().ToList()
                items.Remove(it)
                DisposeView(it)
            Next
        End Sub

        Friend Sub DisposeView(ByVal it As ToolStripItem)
            Dim info = TryCast(it.Tag, ViewInfo)
            If info IsNot Nothing AndAlso TypeOf info.Item Is BarSubItem Then ClearItems(DirectCast(it, ToolStripDropDownItem).DropDownItems)
            it.Dispose()
        End Sub

        Friend Sub ClearControls(ByVal c As Control)
            For Each child As Control In c.Controls
                ClearControls(child)
            Next
            If TypeOf c Is ToolStrip Then ClearItems(DirectCast(c, ToolStrip).Items)
        End Sub

        Friend Sub Recolor(ByVal c As Control, ByVal back As Color, ByVal fore As Color)
            If back.IsEmpty OrElse Equals(c.Tag, "keep") Then Return
            c.BackColor = back
            c.ForeColor = fore
            Dim strip = TryCast(c, ToolStrip)
            If strip IsNot Nothing AndAlso TypeOf strip.Renderer Is FlatRenderer Then
                ' Mono sets a tool strip's colours back when it first paints it: its renderer keeps them.
                DirectCast(strip.Renderer, FlatRenderer).Back = back
                DirectCast(strip.Renderer, FlatRenderer).Fore = fore
            End If
            c.Invalidate()
            For Each child As Control In c.Controls
                Recolor(child, back, fore)
            Next
        End Sub
    End Module

    ''' <summary>Paints tool strips flat in their BackColor, so that skins can colour them.</summary>
    Friend Class FlatRenderer
        Inherits ToolStripProfessionalRenderer

        Friend Back As Color = Color.Empty
        Friend Fore As Color = Color.Empty

        Protected Overrides Sub OnRenderToolStripBackground(ByVal e As ToolStripRenderEventArgs)
            If TypeOf e.ToolStrip Is ToolStripDropDown Then
                MyBase.OnRenderToolStripBackground(e)
                Return
            End If
            Using b As New SolidBrush(If(Back.IsEmpty, e.ToolStrip.BackColor, Back))
                e.Graphics.FillRectangle(b, e.AffectedBounds)
            End Using
        End Sub

        Protected Overrides Sub OnRenderItemText(ByVal e As ToolStripItemTextRenderEventArgs)
            If Not Fore.IsEmpty AndAlso e.Item.Enabled AndAlso e.Item.Name <> "ApplicationButton" AndAlso Not TypeOf e.ToolStrip Is ToolStripDropDown Then e.TextColor = Fore
            MyBase.OnRenderItemText(e)
        End Sub

        Protected Overrides Sub OnRenderToolStripBorder(ByVal e As ToolStripRenderEventArgs)
            If TypeOf e.ToolStrip Is ToolStripDropDown Then MyBase.OnRenderToolStripBorder(e)
        End Sub

        Protected Overrides Sub OnRenderDropDownButtonBackground(ByVal e As ToolStripItemRenderEventArgs)
            If e.Item.Name = "ApplicationButton" Then
                Using b As New SolidBrush(If(e.Item.Selected OrElse e.Item.Pressed, ControlPaint.Light(e.Item.BackColor), e.Item.BackColor))
                    e.Graphics.FillRectangle(b, New Rectangle(Point.Empty, e.Item.Size))
                End Using
                Return
            End If
            MyBase.OnRenderDropDownButtonBackground(e)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    <Flags>
    Public Enum RibbonItemStyles
        [Default] = 0
        Large = 1
        SmallWithText = 2
        SmallWithoutText = 4
        All = 7
    End Enum

    Public Enum RibbonControlStyle
        [Default]
        Office2007
        Office2010
        Office2013
    End Enum

    Public Enum GallerySizeMode
        None
        Vertical
        Both
    End Enum

    ''' <summary>A form that carries a ribbon and a status bar; as an MDI child without a ribbon it is a plain window.</summary>
    Public Class RibbonForm
        Inherits Form

        Private _loading As Boolean

        Public Sub New()
        End Sub

        Public Property Ribbon As RibbonControl
        Public Property StatusBar As RibbonStatusBar

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            ' The MDI client area fills what the ribbon and the status bar leave free: the fill-docked
            ' control has to be laid out last, i.e. be first in the z-order.
            For Each client In Controls.OfType(Of MdiClient)().ToList()
                client.BringToFront()
            Next
            _loading = True
            Try
                MyBase.OnLoad(e)
            Finally
                _loading = False
            End Try
            DevExpress.Skins.SkinManager.Default.ApplyTo(Me)
        End Sub

        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            ' Load runs inside the form's first show. Under Mono, hiding and showing the form again from
            ' there waits forever for the window to appear; the form is being shown anyway, so such a
            ' change is left out.
            If _loading Then Return
            MyBase.SetVisibleCore(value)
        End Sub
    End Class

    Public Class RibbonQuickAccessToolbar
        Friend Sub New()
        End Sub

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection
    End Class

    Public Class RibbonPage
        Inherits Component

        Private _text As String = ""
        Private _visible As Boolean = True
        Friend Owner As RibbonControl

        Public Sub New()
        End Sub

        Public Property Name As String
        Public ReadOnly Property Groups As New BarCollection(Of RibbonPageGroup)

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
                If Owner IsNot Nothing Then Owner.SyncTabs()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                If Owner IsNot Nothing Then Owner.SyncTabs()
            End Set
        End Property
    End Class

    Public Class RibbonPageGroup
        Inherits Component

        Private _text As String = ""
        Friend Owner As RibbonControl

        Public Sub New()
        End Sub

        Public Property Name As String
        ''' <summary>
        ''' AllowTextClipping and ShowCaptionButton are only stored: no caption button is ever drawn
        ''' here, whereas DevExpress draws one in the group's caption when ShowCaptionButton is
        ''' true.
        ''' </summary>
        Public Property AllowTextClipping As Boolean = True
        Public Property ShowCaptionButton As Boolean = True
        ''' <summary>
        ''' DevExpress shows the group glyph when a group is collapsed for lack of width; groups
        ''' never collapse here, since each GroupPanel just grows to the width its links need.
        ''' </summary>
        Public Property Glyph As Image
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
                If Owner IsNot Nothing Then Owner.RequestBuild()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One group of a ribbon page above its caption: a link with a large image takes a column of its own, the
    ''' others are stacked up to three in a column.
    ''' </summary>
    Friend Class GroupPanel
        Inherits Panel

        Private Const CaptionHeight As Integer = 16
        Private ReadOnly _columns As New List(Of Control)
        Private ReadOnly _caption As New Label
        Private _stack As ToolStrip

        Public Sub New(ByVal text As String)
            _caption.Dock = DockStyle.Bottom
            _caption.Height = CaptionHeight
            _caption.TextAlign = ContentAlignment.MiddleCenter
            _caption.Text = text
            Controls.Add(_caption)
            Controls.Add(New Panel With {.Dock = DockStyle.Right, .Width = 1, .BackColor = Color.Silver, .Tag = "keep"})
        End Sub

        Friend Sub Add(ByVal v As ToolStripItem, ByVal large As Boolean, ByVal beginGroup As Boolean)
            If beginGroup AndAlso _columns.Count > 0 Then
                Dim line As New Panel With {.Width = 1, .BackColor = Color.Silver, .Tag = "keep"}
                _columns.Add(line)
                Controls.Add(line)
                _stack = Nothing
            End If
            If large OrElse _stack Is Nothing OrElse _stack.Items.Count >= 3 Then
                Dim strip As New ToolStrip With {
                    .GripStyle = ToolStripGripStyle.Hidden, .CanOverflow = False, .AutoSize = False, .Dock = DockStyle.None,
                    .Renderer = New FlatRenderer(), .Padding = New Padding(1, 2, 1, 0),
                    .LayoutStyle = If(large, ToolStripLayoutStyle.HorizontalStackWithOverflow, ToolStripLayoutStyle.VerticalStackWithOverflow)}
                _columns.Add(strip)
                Controls.Add(strip)
                _stack = If(large, Nothing, strip)
            End If
            DirectCast(_columns(_columns.Count - 1), ToolStrip).Items.Add(v)
        End Sub

        ''' <summary>Places the columns of visible links side by side and makes the group as wide as they need.</summary>
        Friend Sub Fit()
            Dim h = Math.Max(20, ClientSize.Height - CaptionHeight)
            Dim x = 2
            For Each c In _columns
                Dim strip = TryCast(c, ToolStrip)
                If strip Is Nothing Then
                    c.SetBounds(x + 2, 4, 1, h - 8)
                    x += 5
                    Continue For
                End If
                Dim sizes = strip.Items.Cast(Of ToolStripItem)().Where(Function(i) i.Available).
                    Select(Function(i) i.GetPreferredSize(Size.Empty).Width + i.Margin.Horizontal).ToList()
                strip.Visible = sizes.Count > 0
                If sizes.Count = 0 Then Continue For
                Dim w = If(strip.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow, sizes.Max(), sizes.Sum()) + strip.Padding.Horizontal + 2
                strip.SetBounds(x, 0, w, h)
                x += w
            Next
            Dim width = Math.Max(x + 3, TextRenderer.MeasureText(_caption.Text, _caption.Font).Width + 12)
            If Me.Width <> width Then Me.Width = width
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Fit()
        End Sub
    End Class

    ''' <summary>
    ''' The ribbon: a header strip (application button, quick access toolbar, page header links) above a
    ''' tab control with one tab per visible page, each showing its groups.
    ''' </summary>
    Public Class RibbonControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _header As New ToolStrip
        Private ReadOnly _tabs As New TabControl
        Private ReadOnly _appButton As New ToolStripDropDownButton("File")
        Private ReadOnly _pageTabs As New Dictionary(Of RibbonPage, TabPage)
        Private _appMenu As ApplicationMenu
        Private _images As DevExpress.Utils.ImageCollection
        Private _largeImages As DevExpress.Utils.ImageCollection
        Private _initializing As Boolean
        Private _built As Boolean
        Private _skinBack As Color = Color.Empty
        Private _skinFore As Color = Color.Empty

        Public Sub New()
            Dock = DockStyle.Top
            Height = 143
            _header.Dock = DockStyle.Top
            _header.GripStyle = ToolStripGripStyle.Hidden
            _header.CanOverflow = False
            _header.Renderer = New FlatRenderer()
            _appButton.Name = "ApplicationButton"
            _appButton.Font = New Font(_header.Font, FontStyle.Bold)
            _appButton.ForeColor = Color.White
            _appButton.BackColor = Color.FromArgb(43, 87, 154)
            _appButton.AutoToolTip = False
            _appButton.Available = False
            _header.Items.Add(_appButton)
            _tabs.Dock = DockStyle.Fill
            Controls.Add(_tabs)
            Controls.Add(_header)
            Pages.Changed = AddressOf RequestBuild
            PageHeaderItemLinks.Changed = AddressOf RequestBuild
            Toolbar.ItemLinks.Changed = AddressOf RequestBuild
            Items.Changed = AddressOf ItemsChanged
        End Sub

        Public ReadOnly Property Items As New BarCollection(Of BarItem)
        ''' <summary>
        ''' Never placed on any strip here, so the ribbon has no minimize button; DevExpress uses
        ''' this item to expand and collapse the ribbon.
        ''' </summary>
        Public ReadOnly Property ExpandCollapseItem As New BarButtonItem
        Public ReadOnly Property Pages As New BarCollection(Of RibbonPage)
        Public ReadOnly Property PageHeaderItemLinks As New BarItemLinkCollection
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar
        Public ReadOnly Property RepositoryItems As New BarCollection(Of DevExpress.XtraEditors.Repository.RepositoryItem)
        Public Property MaxItemId As Integer
        ''' <summary>
        ''' Only stored: the layout is the same for every RibbonControlStyle, unlike DevExpress,
        ''' where the style changes the ribbon's look and layout.
        ''' </summary>
        Public Property RibbonStyle As RibbonControlStyle
        Public Property StatusBar As RibbonStatusBar
        Public Property TransparentEditors As Boolean

        Public Property Images As DevExpress.Utils.ImageCollection
            Get
                Return _images
            End Get
            Set(ByVal value As DevExpress.Utils.ImageCollection)
                _images = value
                RequestBuild()
            End Set
        End Property

        Public Property LargeImages As DevExpress.Utils.ImageCollection
            Get
                Return _largeImages
            End Get
            Set(ByVal value As DevExpress.Utils.ImageCollection)
                _largeImages = value
                RequestBuild()
            End Set
        End Property

        ''' <summary>The menu that the application button (at the ribbon's left) opens.</summary>
        Public Property ApplicationButtonDropDownControl As ApplicationMenu
            Get
                Return _appMenu
            End Get
            Set(ByVal value As ApplicationMenu)
                ' Typed as ApplicationMenu here; DevExpress takes any object, a popup menu among
                ' others, for this property.
                _appMenu = value
                _appButton.DropDown = If(value Is Nothing, Nothing, value.Popup)
                _appButton.Available = value IsNot Nothing
                _header.Visible = value IsNot Nothing OrElse _header.Items.Count > 1
            End Set
        End Property

        Public Sub ForceInitialize()
            If Not _built Then Build()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            Build()
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If Not _built Then Build()
        End Sub

        Private Sub ItemsChanged()
            For Each it In Items
                it.Owner = Me
            Next
        End Sub

        Friend Sub RequestBuild()
            If _built AndAlso Not _initializing Then Build()
        End Sub

        Private Function AddView(ByVal items As ToolStripItemCollection, ByVal link As BarItemLink, ByVal kind As ViewKind) As ToolStripItem
            If link.BeginGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator())
            Dim v = BarViews.Create(link, Me, kind)
            items.Add(v)
            Return v
        End Function

        ''' <summary>Makes the header, the tab pages and their groups from the ribbon's pages and links.</summary>
        Private Sub Build()
            If _initializing Then Return
            _built = True
            SuspendLayout()
            For Each it In _header.Items.Cast(Of ToolStripItem)().Where(Function(x) x IsNot _appButton).ToList()
                _header.Items.Remove(it)
                BarViews.DisposeView(it)
            Next
            For Each link In Toolbar.ItemLinks
                AddView(_header.Items, link, ViewKind.Small)
            Next
            ' Right-aligned items are laid out from the right edge: the first one is the rightmost.
            For Each link In PageHeaderItemLinks.Reverse()
                Dim v = AddView(_header.Items, link, ViewKind.Small)
                DirectCast(v.Tag, ViewInfo).AtRight = True
                BarViews.Update(v)
            Next
            _tabs.TabPages.Clear()
            For Each tp In _pageTabs.Values
                BarViews.ClearControls(tp)
                tp.Dispose()
            Next
            _pageTabs.Clear()
            For Each page In Pages
                page.Owner = Me
                page.Groups.Changed = AddressOf RequestBuild
                Dim tp As New TabPage(page.Text)
                ' Groups dock to the left; the control docked first (the last one added) is the leftmost.
                For Each group In page.Groups.Reverse()
                    group.Owner = Me
                    group.ItemLinks.Changed = AddressOf RequestBuild
                    Dim gp As New GroupPanel(group.Text) With {.Dock = DockStyle.Left}
                    For Each link In group.ItemLinks
                        Dim v = BarViews.Create(link, Me, ViewKind.Large)
                        gp.Add(v, v.TextImageRelation = TextImageRelation.ImageAboveText, link.BeginGroup)
                    Next
                    gp.Fit()
                    tp.Controls.Add(gp)
                Next
                _pageTabs(page) = tp
            Next
            _header.Visible = _appMenu IsNot Nothing OrElse _header.Items.Count > 1
            SyncTabs()
            BarViews.Recolor(Me, _skinBack, _skinFore)
            ResumeLayout()
        End Sub

        ''' <summary>Shows a tab for each visible page, in the pages' order, with the pages' captions.</summary>
        Friend Sub SyncTabs()
            If Not _built Then Return
            For Each p In _pageTabs.Keys
                _pageTabs(p).Text = p.Text
            Next
            Dim want = Pages.Where(Function(p) p.Visible AndAlso _pageTabs.ContainsKey(p)).Select(Function(p) _pageTabs(p)).ToList()
            If _tabs.TabPages.Cast(Of TabPage)().SequenceEqual(want) Then Return
            Dim selected = _tabs.SelectedTab
            _tabs.TabPages.Clear()
            For Each tp In want
                _tabs.TabPages.Add(tp)
            Next
            If selected IsNot Nothing AndAlso want.Contains(selected) Then _tabs.SelectedTab = selected
        End Sub

        Friend Sub ApplySkin(ByVal back As Color, ByVal fore As Color)
            _skinBack = back
            _skinFore = fore
            BarViews.Recolor(Me, back, fore)
        End Sub
    End Class

    ''' <summary>The status bar at the bottom of a ribbon form, showing its item links.</summary>
    Public Class RibbonStatusBar
        Inherits Panel

        Private ReadOnly _strip As New ToolStrip
        Private _ribbon As RibbonControl
        Private _skinBack As Color = Color.Empty
        Private _skinFore As Color = Color.Empty

        Public Sub New()
            Dock = DockStyle.Bottom
            Height = 24
            _strip.Dock = DockStyle.Fill
            _strip.GripStyle = ToolStripGripStyle.Hidden
            _strip.CanOverflow = False
            _strip.Renderer = New FlatRenderer()
            Controls.Add(_strip)
            ItemLinks.Changed = AddressOf Build
        End Sub

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection

        Public Property Ribbon As RibbonControl
            Get
                Return _ribbon
            End Get
            Set(ByVal value As RibbonControl)
                _ribbon = value
                Build()
            End Set
        End Property

        Private Sub Build()
            BarViews.ClearItems(_strip.Items)
            For Each link In ItemLinks
                If link.BeginGroup AndAlso _strip.Items.Count > 0 Then _strip.Items.Add(New ToolStripSeparator())
                _strip.Items.Add(BarViews.Create(link, _ribbon, ViewKind.Status))
            Next
            BarViews.Recolor(Me, _skinBack, _skinFore)
        End Sub

        Friend Sub ApplySkin(ByVal back As Color, ByVal fore As Color)
            _skinBack = back
            _skinFore = fore
            BarViews.Recolor(Me, back, fore)
        End Sub
    End Class

    ''' <summary>
    ''' The application button's menu: its item links on the left, the right pane (e.g. recent files) beside them
    ''' and the bottom pane below, in one popup.
    ''' </summary>
    Public Class ApplicationMenu
        Inherits Component
        Implements ISupportInitialize

        Private Const LeftWidth As Integer = 180
        Private _popup As ToolStripDropDown
        Private _host As ToolStripControlHost
        Private ReadOnly _content As New Panel With {.BackColor = SystemColors.Window, .Font = Control.DefaultFont}
        Private ReadOnly _left As New Panel

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Name As String
        Public Property Ribbon As RibbonControl
        Public Property ShowRightPane As Boolean
        Public Property RightPaneControlContainer As PopupControlContainer
        Public Property BottomPaneControlContainer As PopupControlContainer
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection

        Public Sub HidePopup()
            If _popup IsNot Nothing AndAlso _popup.Visible Then _popup.Close()
        End Sub

        Friend ReadOnly Property Popup As ToolStripDropDown
            Get
                If _popup Is Nothing Then
                    _content.Controls.Add(_left)
                    _host = New ToolStripControlHost(_content) With {
                        .AutoSize = False, .ControlAlign = ContentAlignment.TopLeft, .Margin = Padding.Empty, .Padding = Padding.Empty}
                    _popup = New ToolStripDropDown With {.Padding = New Padding(1)}
                    _popup.Items.Add(_host)
                    AddHandler _popup.Opening, AddressOf Fill
                    Fill(Nothing, EventArgs.Empty)
                End If
                Return _popup
            End Get
        End Property

        ''' <summary>Lays the menu out afresh each time it opens. A sub item's links are listed in its place.</summary>
        Private Sub Fill(ByVal sender As Object, ByVal e As EventArgs)
            For Each c In _left.Controls.Cast(Of Control)().ToList()
                c.Dispose()
            Next
            Dim y = 4
            For Each link In ItemLinks
                Dim subItem = TryCast(link.Item, BarSubItem)
                ' DevExpress opens a sub item of the application menu as a submenu; here its
                ' visible links become buttons of their own in the left pane, and the sub item's
                ' own caption is not shown.
                Dim links = If(subItem Is Nothing, New List(Of BarItemLink) From {link}, subItem.ItemLinks.ToList())
                If link.BeginGroup AndAlso y > 4 Then
                    _left.Controls.Add(New Label With {.BackColor = Color.Silver, .Bounds = New Rectangle(6, y + 2, LeftWidth - 12, 1)})
                    y += 5
                End If
                For Each l In links.Where(Function(x) x.Item.IsVisible)
                    Dim item = l.Item
                    Dim b As New Button With {
                        .Text = item.Caption, .Enabled = item.Enabled, .FlatStyle = FlatStyle.Flat,
                        .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleLeft,
                        .TextImageRelation = TextImageRelation.ImageBeforeText,
                        .Image = If(item.LargeGlyph, ImageOf(If(Ribbon Is Nothing, Nothing, Ribbon.LargeImages), item.LargeImageIndex)),
                        .Bounds = New Rectangle(4, y, LeftWidth - 8, 36)}
                    b.FlatAppearance.BorderSize = 0
                    AddHandler b.Click, Sub()
                                            HidePopup()
                                            item.PerformClick()
                                        End Sub
                    _left.Controls.Add(b)
                    y += 38
                Next
            Next
            Dim h = y + 4
            Dim right = If(ShowRightPane, RightPaneControlContainer, Nothing)
            Dim rightWidth = 0
            If right IsNot Nothing Then
                rightWidth = right.Width
                h = Math.Max(h, right.Height)
                If right.Parent IsNot _content Then right.Parent = _content
                right.SetBounds(LeftWidth, 0, rightWidth, h)
                right.Visible = True
            End If
            _left.SetBounds(0, 0, LeftWidth, h)
            Dim bottom = BottomPaneControlContainer
            Dim bottomHeight = 0
            If bottom IsNot Nothing Then
                bottomHeight = bottom.Height
                If bottom.Parent IsNot _content Then bottom.Parent = _content
                bottom.SetBounds(0, h, LeftWidth + rightWidth, bottomHeight)
                bottom.Visible = True
            End If
            _content.Size = New Size(LeftWidth + rightWidth, h + bottomHeight)
            _host.Size = _content.Size
            _content.Location = Point.Empty
        End Sub

        Private Shared Function ImageOf(ByVal images As DevExpress.Utils.ImageCollection, ByVal index As Integer) As Image
            If images Is Nothing OrElse index < 0 OrElse index >= images.Images.Count Then Return Nothing
            Return images.Images(index)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A recent file in the application menu: "&amp;N" caption, file name and a pin that toggles Checked.</summary>
    Public Class AppMenuFileLabel
        Inherits Control

        Private Const PinWidth As Integer = 24
        Private _caption As String = ""
        Private _checked As Boolean
        Private _autoHeight As Boolean
        Private _hot As Boolean

        Public Event LabelClick As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            Height = 26
            Cursor = Cursors.Hand
        End Sub

        Public Property Image As Image
        Public Property SelectedImage As Image

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                _checked = value
                Invalidate()
            End Set
        End Property

        Public Property AutoHeight As Boolean
            Get
                Return _autoHeight
            End Get
            Set(ByVal value As Boolean)
                _autoHeight = value
                If value Then Height = Font.Height + 12
            End Set
        End Property

        Private ReadOnly Property PinBounds As Rectangle
            Get
                Return New Rectangle(Width - PinWidth, 0, PinWidth, Height)
            End Get
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            MyBase.OnMouseEnter(e)
            _hot = True
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            _hot = False
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button <> MouseButtons.Left Then Return
            If PinBounds.Contains(e.Location) Then
                Checked = Not Checked
            Else
                RaiseEvent LabelClick(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g = e.Graphics
            Using b As New SolidBrush(If(_hot, Color.FromArgb(255, 236, 181), BackColor))
                g.FillRectangle(b, ClientRectangle)
            End Using
            Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.SingleLine
            TextRenderer.DrawText(g, _caption, Font, New Rectangle(4, 0, 22, Height), ForeColor, flags)
            TextRenderer.DrawText(g, Text, Font, New Rectangle(28, 0, Math.Max(0, Width - 28 - PinWidth), Height), ForeColor,
                                  flags Or TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis)
            Dim pin = PinBounds
            Dim img = If(_checked, SelectedImage, Image)
            If img IsNot Nothing Then g.DrawImage(img, pin.X + (pin.Width - img.Width) \ 2, (Height - img.Height) \ 2, img.Width, img.Height)
            ' The pin: a filled head with its needle when pinned, an empty head when not.
            Dim head As New Rectangle(pin.X + pin.Width \ 2 - 4, Height \ 2 - 6, 8, 8)
            If _checked Then
                g.FillEllipse(Brushes.DimGray, head)
                g.DrawLine(Pens.DimGray, head.X + 4, head.Bottom, head.X + 4, head.Bottom + 5)
            Else
                g.DrawEllipse(Pens.Gray, head)
            End If
        End Sub
    End Class

    Public Class GalleryItem
        Public Sub New()
        End Sub

        Public Property Caption As String = ""
        ''' <summary>
        ''' Description and SuperTip are never shown here; DevExpress shows an item's SuperTip as
        ''' its tooltip.
        ''' </summary>
        Public Property Description As String = ""
        Public Property ImageIndex As Integer = -1
        Public Property SuperTip As DevExpress.Utils.SuperToolTip
        Public Property Tag As Object
        Public Property Checked As Boolean
    End Class

    Public Class GalleryItemGroup
        Public Sub New()
        End Sub

        Public Property Caption As String = ""
        Public ReadOnly Property Items As New BarCollection(Of GalleryItem)
    End Class

    Public Class GalleryItemClickEventArgs
        Inherits EventArgs

        Public Sub New(ByVal item As GalleryItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As GalleryItem
    End Class

    Public Delegate Sub GalleryItemClickEventHandler(ByVal sender As Object, ByVal e As GalleryItemClickEventArgs)

    Public Class StateAppearances
        Public ReadOnly Property Normal As New DevExpress.Utils.AppearanceObject
    End Class

    Public Class GalleryAppearances
        Public ReadOnly Property ItemCaptionAppearance As New StateAppearances
    End Class

    ''' <summary>The gallery of a drop-down: groups of items, laid out in columns.</summary>
    Public Class InDropDownGallery
        Private Const ItemWidth As Integer = 186
        Private Const ItemHeight As Integer = 30

        Friend Sub New()
        End Sub

        Public ReadOnly Property Appearance As New GalleryAppearances
        Public ReadOnly Property Groups As New BarCollection(Of GalleryItemGroup)
        Public Property Images As DevExpress.Utils.ImageCollection
        Public Property ImageSize As Size
        Public Property ItemImageLocation As DevExpress.Utils.Locations
        Public Property AutoSize As GallerySizeMode
        Public Property ColumnCount As Integer = 4
        ''' <summary>
        ''' RowCount, ImageSize, ItemImageLocation, AutoSize, DrawImageBackground and FixedImageSize
        ''' are only stored; the panel shows every row with no scrolling and each image left of its
        ''' caption at its own size, where DevExpress limits the visible rows to RowCount.
        ''' </summary>
        Public Property RowCount As Integer
        Public Property DrawImageBackground As Boolean
        Public Property FixedImageSize As Boolean

        ''' <summary>A panel of buttons, one per item, the checked one highlighted; a click calls back with the item.</summary>
        Friend Function CreatePanel(ByVal click As Action(Of GalleryItem)) As Panel
            ' A ColumnCount above 4 gives 4 columns here (6 gives 4), and 0 or less gives 1;
            ' DevExpress lays out the number of columns that is set.
            Dim columns = Math.Max(1, Math.Min(ColumnCount, 4))
            Dim p As New Panel With {.BackColor = SystemColors.Window, .Font = Control.DefaultFont}
            Dim font = If(Appearance.ItemCaptionAppearance.Normal.Font, p.Font)
            Dim y = 4
            For Each g In Groups
                If g.Caption <> "" Then
                    p.Controls.Add(New Label With {.Text = g.Caption, .Font = New Font(p.Font, FontStyle.Bold), .Bounds = New Rectangle(4, y, columns * ItemWidth, 18)})
                    y += 20
                ElseIf y > 4 Then
                    p.Controls.Add(New Label With {.BackColor = Color.Silver, .Bounds = New Rectangle(4, y, columns * ItemWidth, 1)})
                    y += 5
                End If
                Dim i = 0
                For Each it In g.Items
                    Dim b As New Button With {
                        .Text = it.Caption, .Font = font, .FlatStyle = FlatStyle.Flat,
                        .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleLeft,
                        .TextImageRelation = TextImageRelation.ImageBeforeText,
                        .Bounds = New Rectangle(4 + (i Mod columns) * ItemWidth, y + (i \ columns) * ItemHeight, ItemWidth - 4, ItemHeight - 4)}
                    If Images IsNot Nothing AndAlso it.ImageIndex >= 0 AndAlso it.ImageIndex < Images.Images.Count Then b.Image = Images.Images(it.ImageIndex)
                    If it.Checked Then
                        b.BackColor = Color.FromArgb(255, 213, 140)
                        b.Font = New Font(font, FontStyle.Bold)
                        b.FlatAppearance.BorderColor = Color.DarkOrange
                    Else
                        b.FlatAppearance.BorderColor = SystemColors.Window
                    End If
                    AddHandler b.Click, Sub() click(it)
                    p.Controls.Add(b)
                    i += 1
                Next
                y += ((g.Items.Count + columns - 1) \ columns) * ItemHeight + 4
            Next
            p.Size = New Size(8 + columns * ItemWidth, y)
            Return p
        End Function
    End Class

    ''' <summary>A gallery shown under the button whose DropDownControl it is.</summary>
    Public Class GalleryDropDown
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Name As String
        Public Property Ribbon As RibbonControl
        Public ReadOnly Property Gallery As New InDropDownGallery

        Public Event GalleryItemClick As GalleryItemClickEventHandler

        ''' <summary>A popup that shows the gallery as it is each time it opens.</summary>
        Friend Function CreatePopup() As ToolStripDropDown
            Dim dd As New ToolStripDropDown With {.Padding = New Padding(1)}
            Fill(dd)
            AddHandler dd.Opening, Sub() Fill(dd)
            Return dd
        End Function

        Private Sub Fill(ByVal dd As ToolStripDropDown)
            For Each it In dd.Items.Cast(Of ToolStripItem)().ToList()
                dd.Items.Remove(it)
                it.Dispose()
            Next
            Dim panel = Gallery.CreatePanel(Sub(item)
                                                dd.Close()
                                                OnGalleryItemClick(item)
                                            End Sub)
            dd.Items.Add(New ToolStripControlHost(panel) With {.AutoSize = False, .Size = panel.Size, .Margin = Padding.Empty, .Padding = Padding.Empty})
        End Sub

        Private Sub OnGalleryItemClick(ByVal item As GalleryItem)
            RaiseEvent GalleryItemClick(Me, New GalleryItemClickEventArgs(item))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
