' Stand-in for the Guna.UI2.WinForms controls and MessageDialog (the NuGet registry here has no such
' package): plain Windows Forms underneath, with only the types and members that the program uses.
' A property with no Windows Forms counterpart is a plain property.

''' <summary>Rounds and drags a borderless form; here it only holds its settings.</summary>
Public Class Guna2BorderlessForm
    Inherits Component
    Public Sub New(container As IContainer)
        container.Add(Me)
    End Sub
    Public Property BorderRadius As Integer
    Public Property ContainerControl As ContainerControl
    Public Property DockIndicatorTransparencyValue As Double
    Public Property TransparentWhileDrag As Boolean
End Class

''' <summary>The colours of a control in one state (disabled, focused, hovered).</summary>
Public Class Guna2StateColors
    Public Property BorderColor As Color
    Public Property CustomBorderColor As Color
    Public Property FillColor As Color
    Public Property ForeColor As Color
    Public Property PlaceholderForeColor As Color
End Class

''' <summary>A flat button whose FillColor is the fill that shows; it raises DoubleClick too.</summary>
Public Class Guna2Button
    Inherits Button
    Public Sub New()
        FlatStyle = FlatStyle.Flat
        FlatAppearance.BorderSize = 0
        SetStyle(ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, True)
    End Sub
    Public Property FillColor As Color
        Get
            Return BackColor
        End Get
        Set(value As Color)
            BackColor = value
        End Set
    End Property
    Public Property AutoRoundedCorners As Boolean
    Public Property BorderRadius As Integer
    Public Property BorderColor As Color
    Public Property BorderThickness As Integer
    Public Property ImageSize As Size
    Public ReadOnly Property DisabledState As New Guna2StateColors
End Class

Public Class Guna2TileButton
    Inherits Guna2Button
End Class

Public Class Guna2CircleButton
    Inherits Guna2Button
    Public ReadOnly Property ShadowDecoration As New Guna2ShadowDecoration
End Class

Public Class Guna2ShadowDecoration
    Public Property Mode As Enums.ShadowMode
End Class

''' <summary>A text box whose FillColor is its background; DefaultText is its starting text.</summary>
Public Class Guna2TextBox
    Inherits TextBox
    Public Property FillColor As Color
        Get
            Return BackColor
        End Get
        Set(value As Color)
            BackColor = value
        End Set
    End Property
    Public Property DefaultText As String
        Get
            Return Text
        End Get
        Set(value As String)
            Text = value
        End Set
    End Property
    Public Property AutoRoundedCorners As Boolean
    Public Property BorderColor As Color
    Public Property BorderRadius As Integer
    Public Property PlaceholderText As String
    Public Property IconLeftCursor As Cursor
    Public Property IconLeftOffset As Point
    Public Property IconLeftSize As Size
    Public Property IconRightCursor As Cursor
    Public Property IconRightOffset As Point
    Public Property IconRightSize As Size
    Public ReadOnly Property DisabledState As New Guna2StateColors
    Public ReadOnly Property FocusedState As New Guna2StateColors
    Public ReadOnly Property HoverState As New Guna2StateColors
End Class

Public Enum MessageDialogButtons
    OK = MessageBoxButtons.OK
End Enum

Public Enum MessageDialogIcon
    [Error] = MessageBoxIcon.Error
End Enum

''' <summary>Shows a message in a modal box and returns the answer.</summary>
Public Class MessageDialog
    Public Shared Function Show(text As String) As DialogResult
        Return MessageBox.Show(text)
    End Function
    Public Shared Function Show(text As String, caption As String, buttons As MessageDialogButtons, icon As MessageDialogIcon) As DialogResult
        Return MessageBox.Show(text, caption, CType(buttons, MessageBoxButtons), CType(icon, MessageBoxIcon))
    End Function
End Class

Namespace Enums
    Public Enum ShadowMode
        Circle
    End Enum
End Namespace
