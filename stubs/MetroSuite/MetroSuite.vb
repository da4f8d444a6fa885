' Stand-in for the MetroSuite control library (not served by any package registry): the three
' controls QuickPlay22 places on Form1, each the Windows Forms control it is, with only the
' members Form1 and its designer use. The colour and style members are kept, not drawn.
Namespace MetroSuite

    Namespace Design
        Public Enum Style
            Light
            Dark
            Custom
        End Enum
    End Namespace

    Public Class MetroProgressbar
        Inherits ProgressBar
        Public Property AnimationSpeed As Integer
        Public Property AutoStyle As Boolean
        Public Property BorderColor As Color
        Public Property DefaultColor As Color
        Public Property DoAnimation As Boolean
        Public Property GradientColor As Color
        Public Property ProgressColor As Color
        Public Property ShowValueAsText As Boolean
        Public Shadows Property Style As Design.Style
    End Class

    Public Class MetroComboBox
        Inherits ComboBox
        Public Property AccentColor As Color
        Public Property ArrowColor As Color
        Public Property AutoStyle As Boolean
        Public Property BorderColor As Color
        Public Property DefaultColor As Color
        Public Property DisabledColor As Color
        Public Property SelectionColor As Color
        Public Property Style As Design.Style

        ' The designer sets DrawMode OwnerDrawFixed, so the items are drawn here.
        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 Then
                TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.Left)
            End If
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    Public Class MetroStatusStrip
        Inherits StatusStrip
        Public Property DefaultColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
    End Class

End Namespace
