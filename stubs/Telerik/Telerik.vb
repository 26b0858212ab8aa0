' STAND-IN: a small replacement for Telerik's commercial WinForms controls (Telerik.WinControls,
' Telerik.WinControls.UI), which no package registry serves. Each control is built on the Windows
' Forms control it stands for and carries only the members ObraTo's forms use.

Namespace Telerik.WinControls
    Public Enum ElementVisibility
        Visible
        Hidden
        Collapsed
    End Enum

    Public Enum RadFitToSizeMode
        FitToParentBounds
        FitToParentContent
        FitToParentPadding
    End Enum

    ''' <summary>The root element of a control: holds the settings the designer files give it.</summary>
    Public Class RootRadElement
        ''' <summary>
        ''' These settings are only stored and nothing here applies them, whereas Telerik's root
        ''' element uses them to shape, pad and stretch its control.
        ''' </summary>
        Public Property ApplyShapeToControl As Boolean
        Public Property Padding As Padding
        Public Property StretchVertically As Boolean
    End Class

    ''' <summary>An element of a status strip.</summary>
    Public Class RadItem
        Inherits ToolStripStatusLabel

        Public Property Visibility As ElementVisibility
            Get
                Return If(Visible, ElementVisibility.Visible, ElementVisibility.Collapsed)
            End Get
            Set(value As ElementVisibility)
                ' Hidden and Collapsed both just hide the item here, and the getter never gives
                ' Hidden. In Telerik, Hidden keeps the item's space in the layout and only
                ' Collapsed gives it up.
                Visible = (value = ElementVisibility.Visible)
            End Set
        End Property
    End Class

    Namespace Enumerations
        Public Enum ToggleState
            Off
            [On]
            Indeterminate
        End Enum
    End Namespace
End Namespace

Namespace Telerik.WinControls.UI
    Public Enum RadStatusBarLayoutStyle
        Stack
        Overflow
    End Enum

    Public Class StateChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property ToggleState As Enumerations.ToggleState
        Public Sub New(state As Enumerations.ToggleState)
            ToggleState = state
        End Sub
    End Class

    Namespace Data
        Public Class PositionChangedEventArgs
            Inherits EventArgs
            Public ReadOnly Property Position As Integer
            Public Sub New(position As Integer)
                Me.Position = position
            End Sub
        End Class
    End Namespace

    Public Class RadForm
        Inherits Form
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadButton
        Inherits Button
        Implements ISupportInitialize
        Public Property TextWrap As Boolean
        Public Property EnableTheming As Boolean = True
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        ''' <summary>Validates the form's active control first, by taking the focus, and clicks only when that is not cancelled (Mono's Button and its Form.Validate skip the validation).</summary>
        Public Shadows Sub PerformClick()
            If Focus() Then OnClick(EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A push-like toggle: a check box drawn as a button.</summary>
    Public Class RadToggleButton
        Inherits CheckBox
        Implements ISupportInitialize

        Public Event ToggleStateChanged(sender As Object, args As StateChangedEventArgs)
        Public Property TextWrap As Boolean

        Public Sub New()
            Appearance = Appearance.Button
            TextAlign = ContentAlignment.MiddleCenter
        End Sub

        Public Property ToggleState As Enumerations.ToggleState
            Get
                Return If(Checked, Enumerations.ToggleState.On, Enumerations.ToggleState.Off)
            End Get
            Set(value As Enumerations.ToggleState)
                ' Indeterminate sets Checked to False, so it reads back as Off, and the getter
                ' never gives Indeterminate. Telerik's toggle controls can hold and show that
                ' third state.
                Checked = (value = Enumerations.ToggleState.On)
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            RaiseEvent ToggleStateChanged(Me, New StateChangedEventArgs(ToggleState))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadCheckBox
        Inherits RadToggleButton
        Public Sub New()
            Appearance = Appearance.Normal
            TextAlign = ContentAlignment.MiddleLeft
        End Sub
    End Class

    Public Class RadRadioButton
        Inherits RadioButton
        Implements ISupportInitialize

        Public Event ToggleStateChanged(sender As Object, args As StateChangedEventArgs)

        Public Property ToggleState As Enumerations.ToggleState
            Get
                Return If(Checked, Enumerations.ToggleState.On, Enumerations.ToggleState.Off)
            End Get
            Set(value As Enumerations.ToggleState)
                Checked = (value = Enumerations.ToggleState.On)
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            RaiseEvent ToggleStateChanged(Me, New StateChangedEventArgs(ToggleState))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadLabel
        Inherits Label
        Implements ISupportInitialize

        Public Sub New()
            AutoSize = True
        End Sub

        Public Property BorderVisible As Boolean
            Get
                Return BorderStyle <> BorderStyle.None
            End Get
            Set(value As Boolean)
                BorderStyle = If(value, BorderStyle.FixedSingle, BorderStyle.None)
            End Set
        End Property

        Public Property TextAlignment As ContentAlignment
            Get
                Return TextAlign
            End Get
            Set(value As ContentAlignment)
                TextAlign = value
            End Set
        End Property

        Public Property ImageAlignment As ContentAlignment
            Get
                Return ImageAlign
            End Get
            Set(value As ContentAlignment)
                ImageAlign = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadTextBox
        Inherits TextBox
        Implements ISupportInitialize
        Public Property EnableTheming As Boolean = True
        Public ReadOnly Property RootElement As New RootRadElement
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public ReadOnly Property RootElement As New RootRadElement
        Public Property HeaderMargin As Padding
        Public Property HeaderImageIndex As Integer = -1
        Public Property HeaderImageKey As String = ""
        Public Property FooterImageIndex As Integer = -1
        Public Property FooterImageKey As String = ""

        Public Property HeaderText As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>An entry of a RadListControl, shown by its Text.</summary>
    Public Class RadListDataItem
        Friend Owner As RadListControl
        Public Property Text As String = ""
        Public Property Tag As Object

        Public Property Selected As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SelectedItems.Contains(Me)
            End Get
            Set(value As Boolean)
                If Owner IsNot Nothing Then Owner.SetSelected(Owner.Items.IndexOf(Me), value)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>The items of a RadListControl, kept in step with the list box it shows them in.</summary>
    Public Class RadListDataItemCollection
        Inherits ObjectModel.Collection(Of RadListDataItem)
        Private ReadOnly m_owner As RadListControl

        Friend Sub New(owner As RadListControl)
            m_owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RadListDataItem)
            MyBase.InsertItem(index, item)
            item.Owner = m_owner
            m_owner.BaseItems.Insert(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            m_owner.BaseItems.RemoveAt(index)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each listItem As RadListDataItem In Me
                listItem.Owner = Nothing
            Next
            MyBase.ClearItems()
            m_owner.BaseItems.Clear()
        End Sub
    End Class

    Public Class RadListControl
        Inherits ListBox
        Implements ISupportInitialize

        Public Shadows Event SelectedIndexChanged(sender As Object, e As Data.PositionChangedEventArgs)
        Public Property CaseSensitiveSort As Boolean
        Public Shadows ReadOnly Property Items As RadListDataItemCollection

        Public Sub New()
            Items = New RadListDataItemCollection(Me)
        End Sub

        Friend ReadOnly Property BaseItems As ObjectCollection
            Get
                Return MyBase.Items
            End Get
        End Property

        Public Shadows ReadOnly Property SelectedItem As RadListDataItem
            Get
                Return CType(MyBase.SelectedItem, RadListDataItem)
            End Get
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectedIndexChanged(Me, New Data.PositionChangedEventArgs(SelectedIndex))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadDateTimePicker
        Inherits DateTimePicker
        Implements ISupportInitialize

        Private m_minDate As Date = DateTimePicker.MinimumDateTime
        Private m_maxDate As Date = DateTimePicker.MaximumDateTime
        Public Property NullDate As Date
        ''' <summary>
        ''' These are plain stored values here: NullableValue neither reads nor sets the shown date,
        ''' and NullDate changes nothing. In Telerik, NullableValue is the picker's own value, and
        ''' it is Nothing when no date is set.
        ''' </summary>
        Public Property NullableValue As Date?

        ''' <summary>Takes any date; the picker itself keeps to the range Windows Forms allows.</summary>
        Public Shadows Property MinDate As Date
            Get
                Return m_minDate
            End Get
            Set(value As Date)
                m_minDate = value
                MyBase.MinDate = If(value < DateTimePicker.MinimumDateTime, DateTimePicker.MinimumDateTime, value)
            End Set
        End Property

        Public Shadows Property MaxDate As Date
            Get
                Return m_maxDate
            End Get
            Set(value As Date)
                m_maxDate = value
                MyBase.MaxDate = If(value > DateTimePicker.MaximumDateTime, DateTimePicker.MaximumDateTime, value)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadLabelElement
        Inherits RadItem
        Public Property TextWrap As Boolean
    End Class

    ''' <summary>A progress bar in a status strip, filled in proportion to Value1 of Maximum.</summary>
    Public Class RadProgressBarElement
        Inherits RadItem

        Private m_value1 As Integer
        Private m_maximum As Integer = 100
        Private m_bounds As Rectangle
        ''' <summary>
        ''' These layout and separator settings are stored but never read, and OnPaint draws only a
        ''' frame and a plain fill. Telerik's element uses them in how it draws the bar.
        ''' </summary>
        Public Property FitToSizeMode As RadFitToSizeMode
        Public Property SeparatorColor1 As Color
        Public Property SeparatorColor2 As Color
        Public Property SeparatorColor3 As Color
        Public Property SeparatorColor4 As Color
        Public Property SeparatorGradientAngle As Integer
        Public Property SeparatorGradientPercentage1 As Single
        Public Property SeparatorGradientPercentage2 As Single
        Public Property SeparatorNumberOfColors As Integer
        Public Property StepWidth As Integer
        Public Property SweepAngle As Integer

        Public Sub New()
            AutoSize = False
            Width = 100
        End Sub

        Public Shadows Property Bounds As Rectangle
            Get
                Return m_bounds
            End Get
            Set(value As Rectangle)
                m_bounds = value
                Size = value.Size
            End Set
        End Property

        Public Property Value1 As Integer
            Get
                Return m_value1
            End Get
            Set(value As Integer)
                m_value1 = value
                Invalidate()
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return m_maximum
            End Get
            Set(value As Integer)
                m_maximum = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim area As New Rectangle(1, 2, Width - 3, Height - 5)
            e.Graphics.DrawRectangle(Pens.Gray, area)
            If m_maximum > 0 AndAlso m_value1 > 0 Then
                Dim filled As Integer = CInt(Math.Min(1.0, m_value1 / m_maximum) * (area.Width - 1))
                e.Graphics.FillRectangle(Brushes.SteelBlue, area.X + 1, area.Y + 1, filled, area.Height - 1)
            End If
        End Sub
    End Class

    Public Class RadStatusStrip
        Inherits StatusStrip
        Implements ISupportInitialize

        ''' <summary>
        ''' This value is only stored, and the strip keeps Windows Forms' own layout. Telerik's
        ''' status strip switches between stacking and overflowing its items by this value.
        ''' </summary>
        Public Shadows Property LayoutStyle As RadStatusBarLayoutStyle

        Public Sub SetSpring(item As RadItem, spring As Boolean)
            item.Spring = spring
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
