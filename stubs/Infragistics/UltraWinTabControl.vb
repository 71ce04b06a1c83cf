' Stand-in for the tab control of the Infragistics WinForms suite, written from the calls that 001
' and 002 make (designer files included): keyed tabs over page panels, a drawn tab strip, and a
' shared page whose controls show on whichever tab is selected. Not the maker's code.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum UltraTabControlStyle
        [Default]
        ExcelLeftEdge
        ExplorerBarWindows
    End Enum

    Public Enum ViewStyle
        [Default]
        Office2003
        Office2007
    End Enum

    ''' <summary>
    ''' A strip of tab headers on top; below it the selected tab's page, the other pages hidden.
    ''' </summary>
    Public Class UltraTabControl
        Inherits Control
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 22
        Private ReadOnly mShared As New List(Of Control)
        Private mSelected As UltraTab

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public ReadOnly Property Tabs As UltraTabsCollection
        Public Property SharedControlsPage As UltraTabSharedControlsPage
        ''' <summary>
        ''' Style, ViewStyle, hot tracking, OS themes, DrawFilter and every appearance but the
        ''' active tab's BackColor are only stored in this stub, and OnPaint draws plain rectangles;
        ''' Infragistics renders its tabs with these settings.
        ''' </summary>
        Public Property Style As UltraTabControlStyle
        Public Property ViewStyle As ViewStyle
        Public Property UseHotTracking As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        Public Property DrawFilter As IUIElementDrawFilter
        Public Property ActiveTabAppearance As New Appearance
        Public Property HotTrackAppearance As New Appearance
        Public Property TabHeaderAreaAppearance As New Appearance

        Public Event SelectedTabChanged(ByVal sender As Object, ByVal e As SelectedTabChangedEventArgs)

        Public ReadOnly Property ActiveTab As UltraTab
            Get
                Return mSelected
            End Get
        End Property

        Public Property SelectedTab As UltraTab
            Get
                Return mSelected
            End Get
            Set(ByVal value As UltraTab)
                If value Is mSelected Then Return
                mSelected = value
                Arrange()
                RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs)
            End Set
        End Property

        ''' <summary>Shows the selected page (with the shared page's controls on it) and hides the rest.</summary>
        Friend Sub Arrange()
            If mSelected Is Nothing AndAlso Tabs.Count > 0 Then mSelected = Tabs(0)
            If SharedControlsPage IsNot Nothing Then
                mShared.AddRange(SharedControlsPage.Controls.Cast(Of Control)())
                SharedControlsPage.Visible = False
            End If
            For Each tab As UltraTab In Tabs
                If tab.TabPage Is Nothing Then Continue For
                tab.TabPage.Visible = tab Is mSelected
                If tab Is mSelected Then
                    tab.TabPage.Bounds = New Rectangle(1, HeaderHeight, Width - 2, Height - HeaderHeight - 1)
                    For Each c As Control In mShared
                        c.Parent = tab.TabPage
                        c.BringToFront()
                    Next
                End If
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            Arrange()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim x As Integer = 2
            For Each tab As UltraTab In Tabs
                tab.mBounds = New Rectangle(x, 2, TextRenderer.MeasureText(tab.Text, Font).Width + 16, HeaderHeight - 3)
                Dim back As Color = SystemColors.Control
                If tab Is mSelected Then back = If(ActiveTabAppearance.BackColor.IsEmpty, SystemColors.Window, ActiveTabAppearance.BackColor)
                Using brush As New SolidBrush(back)
                    e.Graphics.FillRectangle(brush, tab.mBounds)
                End Using
                e.Graphics.DrawRectangle(SystemPens.ControlDark, tab.mBounds)
                TextRenderer.DrawText(e.Graphics, tab.Text, Font, tab.mBounds, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                x += tab.mBounds.Width
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            For Each tab As UltraTab In Tabs
                If tab.mBounds.Contains(e.Location) Then SelectedTab = tab
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Arrange()
        End Sub
    End Class

    ''' <summary>Tabs by key (case-insensitive), in the order added; the first added is selected.</summary>
    Public Class UltraTabsCollection
        Inherits KeyedCollection(Of String, UltraTab)

        Private ReadOnly mOwner As UltraTabControl

        Friend Sub New(ByVal owner As UltraTabControl)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            mOwner = owner
        End Sub

        Public Sub AddRange(ByVal tabs() As UltraTab)
            For Each tab As UltraTab In tabs
                Add(tab)
            Next
            mOwner.Arrange()
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As UltraTab) As String
            Return item.Key
        End Function
    End Class

    Public Class UltraTab
        Friend mBounds As Rectangle

        Public Property Key As String
        Public Property Text As String
        Public Property TabPage As UltraTabPageControl
    End Class

    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    ''' <summary>Holds controls that show on every tab (they are moved onto the selected page).</summary>
    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    ''' <summary>
    ''' In this stub these args carry no tab, unlike Infragistics, whose SelectedTabChangedEventArgs
    ''' gives the newly selected tab.
    ''' </summary>
    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs
    End Class

End Namespace
