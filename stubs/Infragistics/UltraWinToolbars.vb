' Stand-in for the toolbar manager of the Infragistics WinForms suite, written from the calls that
' 001 and 002 make (designer files included): at EndInit the manager builds a ToolStrip per toolbar
' in its dock areas from the designer's tools, and raises ToolClick and ToolValueChanged from the
' buttons, state buttons, combo box, popup (context) menu items and shortcut keys. Not the maker's code.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinToolbars

    Public Enum DockedPosition
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum ToolDisplayStyle
        [Default]
        ImageAndText
    End Enum

    Public Enum ToolbarStyle
        [Default]
        Office2007
    End Enum

    ''' <summary>
    ''' Owns the root tools and the toolbars of a form. The toolbars' own tool lists only name root
    ''' tools by key (with per-place settings); captions, state and events belong to the root tool.
    ''' </summary>
    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly mAreas As New List(Of UltraToolbarsDockArea)
        Private ReadOnly mMenus As New Dictionary(Of Control, String)
        Private mBuilt As Boolean

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Event ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Public Event ToolValueChanged(ByVal sender As Object, ByVal e As ToolEventArgs)

        Public ReadOnly Property Tools As New ToolsCollection
        Public ReadOnly Property Toolbars As New UltraToolbarsCollection
        Public ReadOnly Property ToolbarSettings As New ToolbarSettings
        Public Property DockWithinContainer As Control
        Public Property DockWithinContainerBaseType As Type
        Public Property DesignerFlags As Integer
        Public Property ImageSizeSmall As Size
        ''' <summary>
        ''' In this stub SettingsKey, ShowFullMenusDelay, Style, LockToolbars, MdiMergeable and
        ''' RightAlignedMenus are only stored. Infragistics applies them: for example, Style sets
        ''' the rendering look and LockToolbars stops toolbars from being moved.
        ''' </summary>
        Public Property SettingsKey As String
        Public Property ShowFullMenusDelay As Integer
        Public Property Style As ToolbarStyle
        Public Property LockToolbars As Boolean
        Public Property MdiMergeable As Boolean
        Public Property RightAlignedMenus As DefaultableBoolean

        ''' <summary>Gives control (and all inside it) the popup menu tool of that key as its context menu.</summary>
        Public Sub SetContextMenuUltra(ByVal control As Control, ByVal key As String)
            mMenus(control) = key
            If mBuilt Then AttachMenu(control, key)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each tool As ToolBase In Tools
                tool.mManager = Me
            Next
            For Each bar As UltraToolbar In Toolbars
                bar.mManager = Me
                bar.mStrip = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Text = bar.Text}
                If Not ImageSizeSmall.IsEmpty Then bar.mStrip.ImageScalingSize = ImageSizeSmall
                For Each inst As ToolBase In bar.NonInheritedTools
                    AddTool(bar.mStrip.Items, inst, False)
                Next
                PlaceToolbar(bar)
            Next
            For Each area As UltraToolbarsDockArea In mAreas
                area.Fit()
            Next
            For Each pair As KeyValuePair(Of Control, String) In mMenus
                AttachMenu(pair.Key, pair.Value)
            Next
            Dim form As Form = TryCast(DockWithinContainer, Form)
            If form IsNot Nothing Then
                form.KeyPreview = True
                AddHandler form.KeyDown, AddressOf Form_KeyDown
            End If
            mBuilt = True
        End Sub

        Friend Sub AddArea(ByVal area As UltraToolbarsDockArea)
            If Not mAreas.Contains(area) Then mAreas.Add(area)
        End Sub

        ''' <summary>Adds the item(s) of the root tool that inst names, after a separator when inst starts a group.</summary>
        Friend Sub AddTool(ByVal items As ToolStripItemCollection, ByVal inst As ToolBase, ByVal inMenu As Boolean)
            If inst.InstanceProps.IsFirstInGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator)
            Dim root As ToolBase = If(Tools.Contains(inst.Key), Tools(inst.Key), inst)
            root.mManager = Me
            root.AddTo(items, inst.InstanceProps, inMenu)
        End Sub

        Friend Sub PlaceToolbar(ByVal bar As UltraToolbar)
            Dim area As UltraToolbarsDockArea = mAreas.Find(Function(a) a.DockedPosition = bar.DockedPosition)
            If area Is Nothing OrElse bar.mStrip Is Nothing Then Return
            Dim old As UltraToolbarsDockArea = TryCast(bar.mStrip.Parent, UltraToolbarsDockArea)
            area.AddStrip(bar.mStrip)
            If old IsNot Nothing Then old.Fit()
        End Sub

        Private Sub AttachMenu(ByVal control As Control, ByVal key As String)
            Dim popup As PopupMenuTool = TryCast(Tools(key), PopupMenuTool)
            Dim menu As New ContextMenuStrip
            popup.FillMenu(menu.Items)
            SetMenu(control, menu)
        End Sub

        Private Shared Sub SetMenu(ByVal control As Control, ByVal menu As ContextMenuStrip)
            control.ContextMenuStrip = menu
            For Each child As Control In control.Controls
                SetMenu(child, menu)
            Next
        End Sub

        Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            For Each tool As ToolBase In Tools
                If tool.SharedProps.Shortcut <> Shortcut.None AndAlso CType(tool.SharedProps.Shortcut, Keys) = e.KeyData AndAlso tool.SharedProps.Enabled Then
                    e.Handled = True
                    tool.PerformClick()
                    Return
                End If
            Next
        End Sub

        Friend Sub OnToolClick(ByVal tool As ToolBase)
            RaiseEvent ToolClick(Me, New ToolClickEventArgs(tool))
        End Sub

        Friend Sub OnToolValueChanged(ByVal tool As ToolBase)
            RaiseEvent ToolValueChanged(Me, New ToolEventArgs(tool))
        End Sub
    End Class

    ''' <summary>A strip along one side of the form that holds the toolbars docked there.</summary>
    Public Class UltraToolbarsDockArea
        Inherits Panel

        Private mPosition As DockedPosition
        Private mManager As UltraToolbarsManager

        Public Property DockedPosition As DockedPosition
            Get
                Return mPosition
            End Get
            Set(ByVal value As DockedPosition)
                mPosition = value
                Dock = CType([Enum].Parse(GetType(DockStyle), value.ToString()), DockStyle)
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return mManager
            End Get
            Set(ByVal value As UltraToolbarsManager)
                mManager = value
                value.AddArea(Me)
            End Set
        End Property

        Private ReadOnly Property Horizontal As Boolean
            Get
                Return mPosition = DockedPosition.Top OrElse mPosition = DockedPosition.Bottom
            End Get
        End Property

        Friend Sub AddStrip(ByVal strip As ToolStrip)
            strip.Dock = If(Horizontal, DockStyle.Top, DockStyle.Left)
            strip.LayoutStyle = If(Horizontal, ToolStripLayoutStyle.HorizontalStackWithOverflow, ToolStripLayoutStyle.VerticalStackWithOverflow)
            Controls.Add(strip)
            AddHandler strip.SizeChanged, Sub() If strip.Parent Is Me Then Fit()
            Fit()
        End Sub

        ''' <summary>Makes the area as thick as the toolbars in it, and hides it when it has none.</summary>
        Friend Sub Fit()
            Dim size As Integer = 0
            For Each c As Control In Controls
                size += If(Horizontal, c.Height, c.Width)
            Next
            If Horizontal Then Height = size Else Width = size
            Visible = size > 0
        End Sub
    End Class

    Public Class UltraToolbarsCollection
        Inherits Collection(Of UltraToolbar)

        Public Sub AddRange(ByVal toolbars() As UltraToolbar)
            For Each bar As UltraToolbar In toolbars
                Add(bar)
            Next
        End Sub
    End Class

    Public Class UltraToolbar
        Friend mManager As UltraToolbarsManager
        Friend mStrip As ToolStrip
        Private mPosition As DockedPosition = DockedPosition.Top

        ''' <summary>
        ''' This stub drops the key argument and UltraToolbar has no Key property, unlike
        ''' Infragistics, where the toolbar keeps it as its Key.
        ''' </summary>
        Public Sub New(ByVal key As String)
        End Sub

        Public Property Text As String
        ''' <summary>
        ''' This stub never reads Settings, so its docking, floating, hiding and customizing limits
        ''' have no effect, and no toolbar here can be dragged, floated or customized as in
        ''' Infragistics.
        ''' </summary>
        Public ReadOnly Property Settings As New ToolbarSettings
        Public ReadOnly Property NonInheritedTools As New ToolsCollection
        ''' <summary>
        ''' This stub ignores DockedRow, DockedColumn, FloatingSize and FloatingLocation: each
        ''' toolbar is stacked in its dock area in build order and none floats, unlike Infragistics,
        ''' which places toolbars by these values.
        ''' </summary>
        Public Property DockedRow As Integer
        Public Property DockedColumn As Integer
        Public Property FloatingSize As Size
        Public Property FloatingLocation As Point

        Public Property DockedPosition As DockedPosition
            Get
                Return mPosition
            End Get
            Set(ByVal value As DockedPosition)
                mPosition = value
                If mManager IsNot Nothing Then mManager.PlaceToolbar(Me)
            End Set
        End Property
    End Class

    Public Class ToolbarSettings
        Public Property AllowCustomize As DefaultableBoolean
        Public Property AllowDockBottom As DefaultableBoolean
        Public Property AllowDockLeft As DefaultableBoolean
        Public Property AllowDockRight As DefaultableBoolean
        Public Property AllowDockTop As DefaultableBoolean
        Public Property AllowFloating As DefaultableBoolean
        Public Property AllowHiding As DefaultableBoolean
        Public Property FillEntireRow As DefaultableBoolean
        Public Property CaptionPlacement As TextPlacement
        Public Property ToolDisplayStyle As ToolDisplayStyle
    End Class

    ''' <summary>Tools by key (case-insensitive), in the order added.</summary>
    Public Class ToolsCollection
        Inherits KeyedCollection(Of String, ToolBase)

        Friend Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Public Sub AddRange(ByVal tools() As ToolBase)
            For Each tool As ToolBase In tools
                Add(tool)
            Next
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As ToolBase) As String
            Return item.Key
        End Function
    End Class

    ''' <summary>Settings of a tool shared by all the places it shows in.</summary>
    Public Class SharedProps
        Private ReadOnly mTool As ToolBase
        Private mEnabled As Boolean = True

        Friend Sub New(ByVal tool As ToolBase)
            mTool = tool
        End Sub

        Public Property Caption As String = ""
        Public Property ToolTipText As String = ""
        Public Property Category As String
        Public Property Shortcut As Shortcut
        Public ReadOnly Property AppearancesSmall As New AppearancesSmall

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
                mTool.Refresh()
            End Set
        End Property
    End Class

    ''' <summary>Settings of one place a tool shows in.</summary>
    Public Class InstanceProps
        Public Property IsFirstInGroup As Boolean
        Public Property Width As Integer
    End Class

    Public Class AppearancesSmall
        Public Property Appearance As New Appearance
    End Class

    Public MustInherit Class ToolBase
        Friend mManager As UltraToolbarsManager
        Protected ReadOnly mItems As New List(Of ToolStripItem)

        Protected Sub New(ByVal key As String)
            Me.Key = key
            SharedPropsInternal = New SharedProps(Me)
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property SharedPropsInternal As SharedProps
        Public ReadOnly Property InstanceProps As New InstanceProps

        Public ReadOnly Property SharedProps As SharedProps
            Get
                Return SharedPropsInternal
            End Get
        End Property

        ''' <summary>Adds this tool's item to a toolbar (or a menu, when inMenu).</summary>
        Friend Overridable Sub AddTo(ByVal items As ToolStripItemCollection, ByVal inst As InstanceProps, ByVal inMenu As Boolean)
            Dim item As ToolStripItem = If(inMenu, New ToolStripMenuItem, CType(New ToolStripButton, ToolStripItem))
            AddHandler item.Click, Sub() PerformClick()
            Keep(items, item)
        End Sub

        Protected Sub Keep(ByVal items As ToolStripItemCollection, ByVal item As ToolStripItem)
            items.Add(item)
            mItems.Add(item)
            Refresh()
        End Sub

        Friend Overridable Sub PerformClick()
            If mManager IsNot Nothing Then mManager.OnToolClick(Me)
        End Sub

        ''' <summary>Shows the shared settings on every item of this tool.</summary>
        Friend Overridable Sub Refresh()
            Dim picture As Image = TryCast(SharedProps.AppearancesSmall.Appearance.Image, Image)
            For Each item As ToolStripItem In mItems
                item.Enabled = SharedProps.Enabled
                item.ToolTipText = SharedProps.ToolTipText
                If Not TypeOf item Is ToolStripControlHost Then item.Text = SharedProps.Caption
                If picture IsNot Nothing AndAlso Not TypeOf item Is ToolStripLabel Then item.Image = picture
                ' Buttons always get the image above the text in this stub, whatever
                ' ToolDisplayStyle or CaptionPlacement say, because this stub never reads them;
                ' Infragistics lays out captions and images by those settings.
                If TypeOf item Is ToolStripButton Then item.TextImageRelation = TextImageRelation.ImageAboveText
            Next
        End Sub
    End Class

    Public Class ButtonTool
        Inherits ToolBase

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub
    End Class

    ''' <summary>A button that stays pressed (Checked) until clicked again.</summary>
    Public Class StateButtonTool
        Inherits ToolBase

        Private mChecked As Boolean

        ''' <summary>
        ''' This stub ignores optionSetKey, so state buttons that share an option set are not
        ''' mutually exclusive as they are in Infragistics; each one toggles on its own.
        ''' </summary>
        Public Sub New(ByVal key As String, ByVal optionSetKey As String)
            MyBase.New(key)
        End Sub

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(ByVal value As Boolean)
                mChecked = value
                Refresh()
            End Set
        End Property

        Friend Overrides Sub PerformClick()
            Checked = Not Checked
            MyBase.PerformClick()
        End Sub

        Friend Overrides Sub Refresh()
            MyBase.Refresh()
            For Each button As ToolStripButton In mItems.OfType(Of ToolStripButton)()
                button.Checked = mChecked
            Next
        End Sub
    End Class

    ''' <summary>A caption and a drop-down list of the ValueList's items; Text is the chosen one.</summary>
    Public Class ComboBoxTool
        Inherits ToolBase

        Private mText As String = ""
        Private mSyncing As Boolean

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Public Property ValueList As ValueList

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                If value = mText Then Return
                mText = value
                For Each box As ToolStripComboBox In mItems.OfType(Of ToolStripComboBox)()
                    Sync(box)
                Next
                If mManager IsNot Nothing Then mManager.OnToolValueChanged(Me)
            End Set
        End Property

        Friend Overrides Sub AddTo(ByVal items As ToolStripItemCollection, ByVal inst As InstanceProps, ByVal inMenu As Boolean)
            Keep(items, New ToolStripLabel)
            Dim box As New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
            If inst.Width > 0 Then box.Width = inst.Width
            AddHandler box.DropDown, Sub() Sync(box)
            AddHandler box.SelectedIndexChanged, Sub() If Not mSyncing AndAlso box.SelectedIndex >= 0 Then Text = CStr(box.SelectedItem)
            Keep(items, box)
            Sync(box)
        End Sub

        ''' <summary>Lists the ValueList's items in box and selects Text among them.</summary>
        Private Sub Sync(ByVal box As ToolStripComboBox)
            mSyncing = True
            If ValueList IsNot Nothing AndAlso box.Items.Count <> ValueList.ValueListItems.Count Then
                box.Items.Clear()
                For Each item As Object In ValueList.ValueListItems
                    box.Items.Add(Convert.ToString(item))
                Next
            End If
            box.SelectedIndex = box.Items.IndexOf(mText)
            mSyncing = False
        End Sub
    End Class

    ''' <summary>A menu of tools; shown as a drop-down button, or as a context menu (SetContextMenuUltra).</summary>
    Public Class PopupMenuTool
        Inherits ToolBase

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Public ReadOnly Property Tools As New ToolsCollection

        Friend Overrides Sub AddTo(ByVal items As ToolStripItemCollection, ByVal inst As InstanceProps, ByVal inMenu As Boolean)
            Dim item As ToolStripDropDownItem = If(inMenu, New ToolStripMenuItem, CType(New ToolStripDropDownButton, ToolStripDropDownItem))
            FillMenu(item.DropDownItems)
            Keep(items, item)
        End Sub

        Friend Sub FillMenu(ByVal items As ToolStripItemCollection)
            For Each inst As ToolBase In Tools
                mManager.AddTool(items, inst, True)
            Next
        End Sub
    End Class

    ''' <summary>Hosts a control of the form, named by ControlName, in the toolbar.</summary>
    Public Class ControlContainerTool
        Inherits ToolBase

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Public Property ControlName As String

        Friend Overrides Sub AddTo(ByVal items As ToolStripItemCollection, ByVal inst As InstanceProps, ByVal inMenu As Boolean)
            Dim found() As Control = mManager.DockWithinContainer.Controls.Find(ControlName, True)
            If found.Length = 0 Then Return
            ' Mono paints a transparent hosted control with the strip's items behind it.
            If found(0).BackColor = Drawing.Color.Transparent Then found(0).BackColor = Drawing.SystemColors.Control
            Keep(items, New ToolStripControlHost(found(0)))
        End Sub
    End Class

    Public Class ToolEventArgs
        Inherits EventArgs

        Friend Sub New(ByVal tool As ToolBase)
            Me.Tool = tool
        End Sub

        Public ReadOnly Property Tool As ToolBase
    End Class

    Public Class ToolClickEventArgs
        Inherits ToolEventArgs

        Friend Sub New(ByVal tool As ToolBase)
            MyBase.New(tool)
        End Sub
    End Class

End Namespace
