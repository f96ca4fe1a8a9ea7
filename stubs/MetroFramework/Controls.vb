' Stand-in for MetroFramework's controls (no package registry serves it): each derives from the plain
' Windows Forms control of its kind and keeps only the members that Ocx11 sets.
Namespace Controls

    Public Class MetroLabel
        Inherits Label

        Private _fontSize As MetroLabelSize

        Public Property FontSize As MetroLabelSize
            Get
                Return _fontSize
            End Get
            Set(value As MetroLabelSize)
                _fontSize = value
                ' Small is 12 pixels.
                Font = New Font(Font.FontFamily, 12.0F, GraphicsUnit.Pixel)
            End Set
        End Property

        ''' <summary>
        ''' This stub only stores the value. MetroFramework's controls use this flag, along with
        ''' UseCustomBackColor and UseStyleColors, to choose between theme colours and the control's
        ''' own colours.
        ''' </summary>
        Public Property UseCustomForeColor As Boolean
    End Class

    Public Class MetroCheckBox
        Inherits CheckBox

        Public Property UseSelectable As Boolean
            Get
                Return GetStyle(ControlStyles.Selectable)
            End Get
            Set(value As Boolean)
                SetStyle(ControlStyles.Selectable, value)
            End Set
        End Property
    End Class

    Public Class MetroButton
        Inherits Button

        ''' <summary>
        ''' Stored only: this stub paints with plain Button colours, whereas MetroFramework colours
        ''' its buttons from Style and Theme.
        ''' </summary>
        Public Property Style As MetroColorStyle
        Public Property Theme As MetroThemeStyle

        Public Property UseSelectable As Boolean
            Get
                Return GetStyle(ControlStyles.Selectable)
            End Get
            Set(value As Boolean)
                SetStyle(ControlStyles.Selectable, value)
            End Set
        End Property
    End Class

    ''' <summary>A button drawn as its Text alone, like a link.</summary>
    Public Class MetroLink
        Inherits MetroButton

        Private _fontWeight As MetroLinkWeight

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText),
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

        Public Property FontWeight As MetroLinkWeight
            Get
                Return _fontWeight
            End Get
            Set(value As MetroLinkWeight)
                _fontWeight = value
                Font = New Font(Font, FontStyle.Bold)
            End Set
        End Property

        Public Property UseCustomBackColor As Boolean
        Public Property UseStyleColors As Boolean
    End Class

    Public Class MetroTextBox
        Inherits TextBox

        Private _fontSize As MetroTextBoxSize
        Private ReadOnly _customButton As New MetroButton

        Public Sub New()
            _customButton.Visible = False
            Controls.Add(_customButton)
        End Sub

        ''' <summary>A small button inside the text box; hidden unless made visible.</summary>
        Public ReadOnly Property CustomButton As MetroButton
            Get
                Return _customButton
            End Get
        End Property

        Public Property FontSize As MetroTextBoxSize
            Get
                Return _fontSize
            End Get
            Set(value As MetroTextBoxSize)
                _fontSize = value
                ' Micro is 10 pixels.
                Font = New Font(Font.FontFamily, 10.0F, GraphicsUnit.Pixel)
            End Set
        End Property

        Public Property UseCustomForeColor As Boolean
        ''' <summary>
        ''' Stored only: this stub draws no watermark, unlike MetroFramework's text box.
        ''' </summary>
        Public Property WaterMarkColor As Color
        Public Property WaterMarkFont As Font

        Public Property UseSelectable As Boolean
            Get
                Return GetStyle(ControlStyles.Selectable)
            End Get
            Set(value As Boolean)
                SetStyle(ControlStyles.Selectable, value)
            End Set
        End Property
    End Class

    Public Class MetroComboBox
        Inherits ComboBox
    End Class

End Namespace
