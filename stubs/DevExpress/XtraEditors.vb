' Stand-in for DevExpress.XtraEditors (the commercial WinForms suite's editors), built on
' System.Windows.Forms controls, written from SoftKuB2's calls only.
Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
    End Enum

    Public Enum ButtonPredefines
        Combo
        Ellipsis
    End Enum

    Public Enum SearchMode
        OnlyInPopup
        AutoComplete
    End Enum

    ''' <summary>A button shown at the right of a button edit (Ellipsis unless given).</summary>
    Public Class EditorButton
        Public Property Kind As ButtonPredefines = ButtonPredefines.Ellipsis

        Public Sub New()
        End Sub

        Public Sub New(ByVal kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
    End Class

    Public Class EditorButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of EditorButton)

        Friend Event Changed As EventHandler

        Public Sub AddRange(ByVal buttons As EditorButton())
            For Each b In buttons
                Add(b)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As EditorButton)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs

        Public ReadOnly Property Button As EditorButton

        Public Sub New(ByVal button As EditorButton)
            Me.Button = button
        End Sub
    End Class

    ''' <summary>A column of a lookup's drop-down list.</summary>
    Public Class LookUpColumnInfo
        Public Property FieldName As String
        Public Property Caption As String
        Public Property Width As Integer
        Public Property Visible As Boolean = True
        Public Property FormatType As DevExpress.Utils.FormatType
        Public Property FormatString As String = ""
        Public Property Alignment As DevExpress.Utils.HorzAlignment

        Public Sub New(ByVal fieldName As String, ByVal caption As String)
            Me.FieldName = fieldName
            Me.Caption = caption
        End Sub

        Public Sub New(ByVal fieldName As String, ByVal caption As String, ByVal width As Integer)
            Me.New(fieldName, caption)
            Me.Width = width
        End Sub

        Public Sub New(ByVal fieldName As String, ByVal caption As String, ByVal width As Integer,
                       ByVal formatType As DevExpress.Utils.FormatType, ByVal formatString As String,
                       ByVal visible As Boolean, ByVal alignment As DevExpress.Utils.HorzAlignment)
            Me.New(fieldName, caption, width)
            Me.FormatType = formatType
            Me.FormatString = If(formatString, "")
            Me.Visible = visible
            Me.Alignment = alignment
        End Sub
    End Class

    Public Class LookUpColumnInfoCollection
        Inherits List(Of LookUpColumnInfo)
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Mask

    Public Enum MaskType
        None
    End Enum

    Public Enum AutoCompleteType
        [Default]
    End Enum

    ''' <summary>Mask settings of a text edit: kept as given, the text is not masked.</summary>
    Public Class MaskProperties
        Public Property MaskType As MaskType
        Public Property EditMask As String = ""
        Public Property AutoComplete As AutoCompleteType
        Public Property BeepOnError As Boolean
        Public Property IgnoreMaskBlank As Boolean = True
        Public Property PlaceHolder As Char = "_"c
        Public Property SaveLiteral As Boolean = True
        Public Property ShowPlaceHolders As Boolean = True
        Public Property UseMaskAsDisplayFormat As Boolean
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>Settings shared by editors, in a grid column or a bar item.</summary>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private _readOnly As Boolean

        ''' <summary>Raised when a setting that an editor shows has changed.</summary>
        Friend Event PropertiesChanged As EventHandler

        Public Property Name As String
        ''' <summary>
        ''' BorderStyle and AutoHeight are only stored, and no editor in this stub reads them,
        ''' unlike DevExpress, where they set the editor's frame and whether its height follows the
        ''' font.
        ''' </summary>
        Public Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
        Public Property AutoHeight As Boolean = True

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(ByVal value As Boolean)
                _readOnly = value
                OnPropertiesChanged()
            End Set
        End Property

        Protected Sub OnPropertiesChanged()
            RaiseEvent PropertiesChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemCollection
        Inherits List(Of RepositoryItem)
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private _accessibleName As String
        Private _accessibleDescription As String

        Public ReadOnly Property Mask As New DevExpress.XtraEditors.Mask.MaskProperties
        ''' <summary>
        ''' NullValuePrompt is only stored and never drawn in this stub, unlike DevExpress, which
        ''' shows the prompt text in the empty editor.
        ''' </summary>
        Public Property NullValuePrompt As String = ""

        Public Property AccessibleName As String
            Get
                Return _accessibleName
            End Get
            Set(ByVal value As String)
                _accessibleName = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property AccessibleDescription As String
            Get
                Return _accessibleDescription
            End Get
            Set(ByVal value As String)
                _accessibleDescription = value
                OnPropertiesChanged()
            End Set
        End Property
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Public ReadOnly Property Buttons As New DevExpress.XtraEditors.Controls.EditorButtonCollection
    End Class

    ''' <summary>
    ''' A drop-down list over DataSource (a DataTable or a list) that shows DisplayMember and stores
    ''' ValueMember. A grid column whose ColumnEdit is one is edited through such a list.
    ''' </summary>
    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemButtonEdit

        Private _dataSource As Object
        Private _displayMember As String = ""
        Private _valueMember As String = ""

        Public ReadOnly Property Columns As New DevExpress.XtraEditors.Controls.LookUpColumnInfoCollection
        Public Property AutoSearchColumnIndex As Integer
        Public Property SearchMode As DevExpress.XtraEditors.Controls.SearchMode
        Public Property ShowFooter As Boolean = True
        Public Property ShowHeader As Boolean = True

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                _dataSource = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(ByVal value As String)
                _displayMember = If(value, "")
                OnPropertiesChanged()
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(ByVal value As String)
                _valueMember = If(value, "")
                OnPropertiesChanged()
            End Set
        End Property

        ''' <summary>(value, text) pairs of the list, values converted to valueType where they can be.</summary>
        Friend Function GetItems(ByVal valueType As Type) As List(Of KeyValuePair(Of Object, String))
            Dim result As New List(Of KeyValuePair(Of Object, String))
            If _dataSource Is Nothing Then Return result
            Dim list = ListBindingHelper.GetList(_dataSource)
            Dim props = ListBindingHelper.GetListItemProperties(_dataSource)
            Dim valueProp = If(_valueMember = "", Nothing, props.Find(_valueMember, True))
            Dim textProp = If(_displayMember = "", Nothing, props.Find(_displayMember, True))
            If Not TypeOf list Is IEnumerable Then Return result
            For Each item In CType(list, IEnumerable)
                Dim value = If(valueProp Is Nothing, item, valueProp.GetValue(item))
                Dim text = If(textProp Is Nothing, value, textProp.GetValue(item))
                result.Add(New KeyValuePair(Of Object, String)(ConvertValue(value, valueType), Convert.ToString(text)))
            Next
            Return result
        End Function

        Friend Shared Function ConvertValue(ByVal value As Object, ByVal valueType As Type) As Object
            If value Is Nothing OrElse IsDBNull(value) OrElse valueType Is Nothing Then Return value
            valueType = If(Nullable.GetUnderlyingType(valueType), valueType)
            If valueType Is GetType(Object) OrElse valueType.IsInstanceOfType(value) Then Return value
            Try
                If valueType.IsEnum Then Return [Enum].ToObject(valueType, value)
                Return Convert.ChangeType(value, valueType)
            Catch ex As Exception
                Return value
            End Try
        End Function
    End Class

    Public Class RepositoryItemGridLookUpEdit
        Inherits RepositoryItemButtonEdit

        ''' <summary>
        ''' View is only stored in this stub and nothing shows it, unlike DevExpress, where this
        ''' grid view is the list in the drop-down.
        ''' </summary>
        Public Property View As DevExpress.XtraGrid.Views.Grid.GridView
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem
    End Class

    Public Class RepositoryItemMarqueeProgressBar
        Inherits RepositoryItem
    End Class

    Public Enum ScrollThumbStyle
        Rectangle
        ArrowDownRight
    End Enum

    Public Class RepositoryItemZoomTrackBar
        Inherits RepositoryItem

        Public Property Middle As Integer
        Public Property Maximum As Integer = 10
        Public Property ScrollThumbStyle As ScrollThumbStyle
        Public Property AllowFocused As Boolean = True
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    Public Enum SplitPanelVisibility
        Both
        Panel1
    End Enum

    Public Enum SplitFixedPanel
        Panel1
        Panel2
    End Enum

    Public Enum LineLocation
        [Default]
        Bottom
    End Enum

    Public Enum NavigatorButtonsTextLocation
        None
    End Enum

    Public Enum FormBorderEffect
        [Default]
        Shadow
    End Enum

    ''' <summary>A form with an appearance (its BackColor is used when set).</summary>
    Public Class XtraForm
        Inherits Form

        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject
        ''' <summary>
        ''' FormBorderEffect is only stored in this stub and changes nothing about the window,
        ''' unlike DevExpress, where Shadow draws a shadow around the form.
        ''' </summary>
        Public Property FormBorderEffect As FormBorderEffect

        ''' <summary>
        ''' Only Appearance.BackColor is read, and only once when the form loads, so appearance
        ''' changes made after Load do nothing in this stub, unlike DevExpress, which repaints with
        ''' the new appearance.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            If Appearance.Options.UseBackColor Then BackColor = Appearance.BackColor
            MyBase.OnLoad(e)
        End Sub
    End Class

    ''' <summary>A button with an appearance (its Font is used when set).</summary>
    Public Class SimpleButton
        Inherits Button

        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject

        ''' <summary>
        ''' The appearance font is copied only once, when the control is created, so later changes
        ''' to Appearance do nothing in this stub, unlike DevExpress, which applies them when they
        ''' are made.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            If Appearance.Options.UseFont AndAlso Appearance.Font IsNot Nothing Then Font = Appearance.Font
            MyBase.OnCreateControl()
        End Sub
    End Class

    ''' <summary>A label with an appearance and an optional line along its bottom.</summary>
    Public Class LabelControl
        Inherits Label

        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject
        ''' <summary>
        ''' LineLocation is never read in this stub, and a visible line is always drawn along the
        ''' bottom edge, unlike DevExpress, which places the line according to LineLocation.
        ''' </summary>
        Public Property LineLocation As LineLocation
        Public Property LineVisible As Boolean

        Public Sub New()
            AutoSize = True
        End Sub

        ''' <summary>
        ''' Appearance is read only once, at creation, so later appearance changes do nothing here.
        ''' Font is copied whenever it is set, even if UseFont is off.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            If Appearance.Font IsNot Nothing Then Font = Appearance.Font
            If Appearance.Options.UseForeColor Then ForeColor = Appearance.ForeColor
            If Appearance.Options.UseBackColor Then BackColor = Appearance.BackColor
            If Appearance.Options.UseTextOptions Then
                Select Case Appearance.TextOptions.HAlignment
                    Case DevExpress.Utils.HorzAlignment.Center : TextAlign = ContentAlignment.MiddleCenter
                    Case DevExpress.Utils.HorzAlignment.Far : TextAlign = ContentAlignment.MiddleRight
                    Case Else : TextAlign = ContentAlignment.MiddleLeft
                End Select
            End If
            MyBase.OnCreateControl()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If LineVisible Then
                Using p As New Pen(SystemColors.ControlDark)
                    e.Graphics.DrawLine(p, 0, Height - 1, Width, Height - 1)
                End Using
            End If
        End Sub
    End Class

    ''' <summary>A panel whose border follows BorderStyles (Default and Simple draw one).</summary>
    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Private _borderStyle As DevExpress.XtraEditors.Controls.BorderStyles

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub New()
            MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End Sub

        Public Shadows Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
            Get
                Return _borderStyle
            End Get
            Set(ByVal value As DevExpress.XtraEditors.Controls.BorderStyles)
                _borderStyle = value
                MyBase.BorderStyle = If(value = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder,
                                        System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property
    End Class

    ''' <summary>A one-line text editor: a TextBox inside; Text and EditValue are its text.</summary>
    Public Class TextEdit
        Inherits Control

        Protected ReadOnly Box As New TextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly _properties As Repository.RepositoryItemTextEdit

        Public Event EditValueChanged As EventHandler

        Public Sub New()
            Me.New(New Repository.RepositoryItemTextEdit)
        End Sub

        Protected Sub New(ByVal properties As Repository.RepositoryItemTextEdit)
            _properties = properties
            Controls.Add(Box)
            Size = New Size(100, Box.PreferredHeight)
            AddHandler Box.TextChanged, AddressOf Box_TextChanged
            AddHandler properties.PropertiesChanged, AddressOf Properties_Changed
        End Sub

        Public ReadOnly Property Properties As Repository.RepositoryItemTextEdit
            Get
                Return _properties
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                If Box Is Nothing Then Return MyBase.Text
                Return Box.Text
            End Get
            Set(ByVal value As String)
                If Box Is Nothing Then MyBase.Text = value Else Box.Text = value
            End Set
        End Property

        ''' <summary>
        ''' In this stub EditValue holds only the box text. Setting 5 reads back the string "5", and
        ''' setting Nothing or DBNull reads back an empty string. DevExpress instead keeps the
        ''' object that was set, so null stays null.
        ''' </summary>
        Public Property EditValue As Object
            Get
                Return Box.Text
            End Get
            Set(ByVal value As Object)
                Box.Text = If(value Is Nothing OrElse IsDBNull(value), "", value.ToString())
            End Set
        End Property

        Private Sub Box_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            OnTextChanged(e)
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Only ReadOnly and the two accessible texts reach the inner box, because only their
        ''' setters raise PropertiesChanged. Mask settings are never applied to the text.
        ''' </summary>
        Private Sub Properties_Changed(ByVal sender As Object, ByVal e As EventArgs)
            Box.ReadOnly = _properties.ReadOnly
            Box.AccessibleName = _properties.AccessibleName
            Box.AccessibleDescription = _properties.AccessibleDescription
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Box.Focus()
        End Sub
    End Class

    ''' <summary>A text editor with buttons at its right; a click on one raises ButtonPressed.</summary>
    Public Class ButtonEdit
        Inherits TextEdit

        Public Event ButtonPressed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs)

        Public Sub New()
            MyBase.New(New Repository.RepositoryItemButtonEdit)
            AddHandler Properties.Buttons.Changed, AddressOf Buttons_Changed
        End Sub

        Public Shadows ReadOnly Property Properties As Repository.RepositoryItemButtonEdit
            Get
                Return CType(MyBase.Properties, Repository.RepositoryItemButtonEdit)
            End Get
        End Property

        Private Sub Buttons_Changed(ByVal sender As Object, ByVal e As EventArgs)
            For Each old In Controls.OfType(Of Button)().ToList()
                Controls.Remove(old)
                old.Dispose()
            Next
            For Each eb In Properties.Buttons
                Dim kind = eb
                Dim glyph = If(eb.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "v", "...")
                Dim b As New Button With {.Dock = DockStyle.Right, .Width = 24, .TabStop = False}
                ' The glyph is drawn over the button: a low button would clip its own Text away.
                AddHandler b.Paint, Sub(s, pe) TextRenderer.DrawText(pe.Graphics, glyph, b.Font, b.ClientRectangle, b.ForeColor,
                                                                     TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPadding)
                AddHandler b.Click, Sub() RaiseEvent ButtonPressed(Me, New DevExpress.XtraEditors.Controls.ButtonPressedEventArgs(kind))
                Controls.Add(b)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Two panels with a splitter between them: side by side when Horizontal, else one above the
    ''' other. SplitterPosition is the size of the FixedPanel.
    ''' </summary>
    Public Class SplitContainerControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _splitter As New Splitter With {.MinSize = 10, .MinExtra = 10}
        Private _horizontal As Boolean = True
        Private _position As Integer = 100
        Private _fixedPanel As SplitFixedPanel = SplitFixedPanel.Panel1
        Private _visibility As SplitPanelVisibility = SplitPanelVisibility.Both
        Private _arranging As Boolean

        Public ReadOnly Property Panel1 As New Panel
        Public ReadOnly Property Panel2 As New Panel

        Public Sub New()
            Controls.Add(Panel2)
            Controls.Add(_splitter)
            Controls.Add(Panel1)
            AddHandler _splitter.SplitterMoved, AddressOf Splitter_Moved
            Arrange()
        End Sub

        ' A resize made while layout was suspended is laid out once the control exists.
        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            PerformLayout()
        End Sub

        Public Property Horizontal As Boolean
            Get
                Return _horizontal
            End Get
            Set(ByVal value As Boolean)
                _horizontal = value
                Arrange()
            End Set
        End Property

        Public Property SplitterPosition As Integer
            Get
                Return _position
            End Get
            Set(ByVal value As Integer)
                _position = Math.Max(0, value)
                Arrange()
            End Set
        End Property

        Public Property FixedPanel As SplitFixedPanel
            Get
                Return _fixedPanel
            End Get
            Set(ByVal value As SplitFixedPanel)
                _fixedPanel = value
                Arrange()
            End Set
        End Property

        Public Property PanelVisibility As SplitPanelVisibility
            Get
                Return _visibility
            End Get
            Set(ByVal value As SplitPanelVisibility)
                _visibility = value
                Arrange()
            End Set
        End Property

        Private Sub Arrange()
            If _arranging Then Return
            _arranging = True
            SuspendLayout()
            Dim fixedP As Panel = If(_fixedPanel = SplitFixedPanel.Panel2, Panel2, Panel1)
            Dim otherP As Panel = If(fixedP Is Panel1, Panel2, Panel1)
            Dim both = _visibility = SplitPanelVisibility.Both
            Panel2.Visible = both
            _splitter.Visible = both
            If Not both Then
                Panel1.Dock = DockStyle.Fill
            Else
                Dim side As DockStyle
                If _horizontal Then
                    side = If(fixedP Is Panel1, DockStyle.Left, DockStyle.Right)
                    fixedP.Width = _position
                Else
                    side = If(fixedP Is Panel1, DockStyle.Top, DockStyle.Bottom)
                    fixedP.Height = _position
                End If
                fixedP.Dock = side
                _splitter.Dock = side
                otherP.Dock = DockStyle.Fill
                ' Docking runs from the last control to the first: fixed panel, splitter, the rest.
                Controls.SetChildIndex(otherP, 0)
                Controls.SetChildIndex(_splitter, 1)
                Controls.SetChildIndex(fixedP, 2)
            End If
            ResumeLayout(True)
            _arranging = False
        End Sub

        Private Sub Splitter_Moved(ByVal sender As Object, ByVal e As SplitterEventArgs)
            If _arranging Then Return
            Dim fixedP As Panel = If(_fixedPanel = SplitFixedPanel.Panel2, Panel2, Panel1)
            _position = If(_horizontal, fixedP.Width, fixedP.Height)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Arrange()
        End Sub
    End Class

End Namespace
