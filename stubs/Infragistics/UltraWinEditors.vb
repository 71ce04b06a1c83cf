' Stand-in for the editor controls of the Infragistics WinForms suite, written from the calls that
' 001 and 002 make (designer files included): a text editor whose drop-down button shows a hosted
' control, and a date editor whose Value may be Nothing. Not the maker's code.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinEditors

    ''' <summary>A text box with buttons on its right; a drop-down button drops its Control below the box.</summary>
    Public Class UltraTextEditor
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly mBox As New TextBox With {.Dock = DockStyle.Fill}

        Public Sub New()
            ButtonsRight = New EditorButtonsCollection(Me)
            Controls.Add(mBox)
        End Sub

        Public ReadOnly Property ButtonsRight As EditorButtonsCollection
        Public Property Appearance As New Appearance
        Public Property DisplayStyle As EmbeddableElementDisplayStyle

        Public Event AfterEditorButtonCloseUp(ByVal sender As Object, ByVal e As EditorButtonEventArgs)

        Public Overrides Property Text As String
            Get
                Return mBox.Text
            End Get
            Set(ByVal value As String)
                mBox.Text = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return mBox.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                mBox.ReadOnly = value
            End Set
        End Property

        Public Property AcceptsReturn As Boolean
            Get
                Return mBox.AcceptsReturn
            End Get
            Set(ByVal value As Boolean)
                mBox.AcceptsReturn = value
            End Set
        End Property

        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            MyBase.OnBackColorChanged(e)
            mBox.BackColor = BackColor
        End Sub

        Friend Sub AddButton(ByVal button As DropDownEditorButton)
            Dim arrow As New Button With {.Dock = DockStyle.Right, .Width = 18, .TabStop = False}
            AddHandler arrow.Paint, Sub(sender, e) ControlPaint.DrawComboButton(e.Graphics, arrow.ClientRectangle, ButtonState.Normal)
            AddHandler arrow.Click, Sub() DropDown(button, arrow)
            Controls.Add(arrow)
            mBox.BringToFront()
        End Sub

        ''' <summary>Opens the button's drop-down below the editor, or closes it when open.</summary>
        Private Sub DropDown(ByVal button As DropDownEditorButton, ByVal arrow As Button)
            If button.Control Is Nothing Then Return
            If button.mDropDown Is Nothing Then
                button.Control.Visible = True
                ' Mono's host leaves the control where it stood on the form, outside the drop-down.
                button.Control.Location = Point.Empty
                Dim host As New ToolStripControlHost(button.Control) With {.AutoSize = False, .Size = button.Control.Size, .Margin = Padding.Empty}
                button.mDropDown = New ToolStripDropDown With {.Padding = Padding.Empty}
                button.mDropDown.Items.Add(host)
                AddHandler button.mDropDown.Closed, Sub() RaiseEvent AfterEditorButtonCloseUp(Me, New EditorButtonEventArgs)
            End If
            If button.mDropDown.Visible Then
                button.mDropDown.Close()
            Else
                button.mDropDown.Show(Me, New Point(0, Height))
                Dim closer As New OutsideClickCloser(button.mDropDown, arrow)
            End If
        End Sub

        ''' <summary>
        ''' Closes a drop-down when a mouse button is pressed outside it (and not on its arrow), which
        ''' not every platform's drop-down does by itself for a hosted control.
        ''' </summary>
        Private Class OutsideClickCloser
            Implements IMessageFilter

            Private ReadOnly mDropDown As ToolStripDropDown
            Private ReadOnly mArrow As Control

            Friend Sub New(ByVal dropDown As ToolStripDropDown, ByVal arrow As Control)
                mDropDown = dropDown
                mArrow = arrow
                Application.AddMessageFilter(Me)
                AddHandler dropDown.Closed, AddressOf DropDown_Closed
            End Sub

            Private Sub DropDown_Closed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs)
                Application.RemoveMessageFilter(Me)
                RemoveHandler mDropDown.Closed, AddressOf DropDown_Closed
            End Sub

            Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
                Const WM_LBUTTONDOWN As Integer = &H201, WM_RBUTTONDOWN As Integer = &H204
                If (m.Msg = WM_LBUTTONDOWN OrElse m.Msg = WM_RBUTTONDOWN) AndAlso Control.FromHandle(m.HWnd) IsNot mArrow _
                    AndAlso Not mDropDown.Bounds.Contains(Control.MousePosition) Then mDropDown.Close()
                Return False
            End Function
        End Class

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class EditorButtonsCollection
        Private ReadOnly mOwner As UltraTextEditor

        Friend Sub New(ByVal owner As UltraTextEditor)
            mOwner = owner
        End Sub

        Public Sub Add(ByVal button As DropDownEditorButton)
            mOwner.AddButton(button)
        End Sub
    End Class

    Public Class DropDownEditorButton
        Friend mDropDown As ToolStripDropDown

        ''' <summary>The control shown in the drop-down.</summary>
        Public Property Control As Control
        Public Property RightAlignDropDown As DefaultableBoolean
    End Class

    Public Class EditorButtonEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' A date picker whose Value is a Date or Nothing (shown blank); it also takes a date String.
    ''' ValueChanged is raised on every change, from code or from the user.
    ''' </summary>
    Public Class UltraDateTimeEditor
        Inherits DateTimePicker
        Implements ISupportInitialize

        Private mValue As Object
        Private mSetting As Boolean

        Public Sub New()
            Format = DateTimePickerFormat.Short
            mValue = MyBase.Value.Date
        End Sub

        Public Property Appearance As New Appearance
        Public Property DisplayStyle As EmbeddableElementDisplayStyle

        Public Shadows Property Value As Object
            Get
                Return mValue
            End Get
            Set(ByVal value As Object)
                If IsDBNull(value) OrElse TypeOf value Is String AndAlso CStr(value).Trim() = "" Then value = Nothing
                If value IsNot Nothing Then value = CDate(value)
                If Object.Equals(value, mValue) Then Return
                mValue = value
                mSetting = True
                If value Is Nothing Then
                    CustomFormat = " "
                    Format = DateTimePickerFormat.Custom
                Else
                    MyBase.Value = CDate(value)
                    Format = DateTimePickerFormat.Short
                End If
                mSetting = False
                MyBase.OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        ''' <summary>The date shown (the picker's date while Value is Nothing).</summary>
        Public Property DateTime As Date
            Get
                Return CDate(If(mValue, MyBase.Value))
            End Get
            Set(ByVal value As Date)
                Me.Value = value
            End Set
        End Property

        ''' <summary>Called on focus; a picker has no text to select, so there is nothing to do.</summary>
        Public Sub SelectAll()
        End Sub

        Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
            If mSetting Then Return
            Value = MyBase.Value.Date
        End Sub

        Protected Overrides Sub OnCloseUp(ByVal e As EventArgs)
            MyBase.OnCloseUp(e)
            If mValue Is Nothing Then Value = MyBase.Value.Date
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
