' Draws a small owner-painted button face that shows either a drop arrow (a bar above a downward
' triangle) or a close cross, centred in the control and filled with ForeColor. Mouse enter and
' leave set a hover flag and repaint. While the flag is set, OnPaint first fills a vertical
' gradient and a border. Their colours come from GradientHelpers.RenderColors, chosen by
' RenderMode, with the three custom colour properties as the fallback. Those properties follow the
' designer's ShouldSerialize/Reset pattern against system-colour defaults captured when the
' control is created.
Imports System.Drawing.Drawing2D

Friend Class DropArrowButton

    Public Sub New()
        InitializeComponent()
        ' Field initializers, including the three defaults, have already run here, so the Reset
        ' calls copy real system colours into the custom colour fields.
        Me.SuspendLayout()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = Color.Transparent
        Me.ResetLightColor()
        Me.ResetDarkColor()
        Me.ResetDarkestColor()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Only the mouse enter and leave handlers change this flag; OnPaint draws the gradient
    ''' background and border only while it is True.
    ''' </summary>
    Private m_hover As Boolean = False
    Private m_lightColor As Color, m_darkColor As Color, m_darkestColor As Color
    Private ReadOnly m_defaultLight As Color = SystemColors.ControlLightLight
    Private ReadOnly m_defaultDark As Color = SystemColors.ControlDark
    Private ReadOnly m_defaultDarkest As Color = SystemColors.ControlDarkDark


    Public Enum ArrowStyle
        Close
        Drop
    End Enum

    Private m_renderMode As System.Windows.Forms.ToolStripRenderMode
    ''' <summary>
    ''' The field starts at the enum's zero value, Custom, so a new button takes its hover colours
    ''' from LightColor, DarkColor and DarkestColor until System or Professional is chosen.
    ''' </summary>
    Friend Property RenderMode() As System.Windows.Forms.ToolStripRenderMode
        Get
            Return m_renderMode
        End Get
        Set(ByVal value As System.Windows.Forms.ToolStripRenderMode)
            m_renderMode = value
            Me.Invalidate()
        End Set
    End Property

    Private m_style As ArrowStyle
    Public Property Style() As ArrowStyle
        Get
            Return m_style
        End Get
        Set(ByVal value As ArrowStyle)
            m_style = value
        End Set
    End Property


    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Browsable(True)> _
    Public Property LightColor() As Color
        Get
            Return m_lightColor
        End Get
        Set(ByVal value As Color)
            m_lightColor = value
        End Set
    End Property

    ''' <summary>
    ''' The designer writes LightColor out only when it differs from the default captured at
    ''' creation; DarkColor and DarkestColor work the same way.
    ''' </summary>
    Public Function ShouldSerializeLightColor() As Boolean
        Return m_lightColor <> m_defaultLight
    End Function

    Public Sub ResetLightColor()
        m_lightColor = m_defaultLight
    End Sub

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Browsable(True)> _
    Public Property DarkColor() As Color
        Get
            Return m_darkColor
        End Get
        Set(ByVal value As Color)
            m_darkColor = value
        End Set
    End Property

    Public Function ShouldSerializeDarkColor() As Boolean
        Return m_darkColor <> m_defaultDark
    End Function

    Public Sub ResetDarkColor()
        m_darkColor = m_defaultDark
    End Sub

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Browsable(True)> _
    Public Property DarkestColor() As Color
        Get
            Return m_darkestColor
        End Get
        Set(ByVal value As Color)
            m_darkestColor = value
        End Set
    End Property

    Public Function ShouldSerializeDarkestColor() As Boolean
        Return m_darkestColor <> m_defaultDarkest
    End Function

    Public Sub ResetDarkestColor()
        m_darkestColor = m_defaultDarkest
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Both shapes are defined at the origin and translated into place: the triangle spans 0 to
        ' 11 across and 0 to 6 down, and the cross outline spans 0 to 10 across and 0 to 8 down.
        Dim dropTriangle() As Point = {New Point(0, 0), New Point(11, 0), New Point(5, 6)}
        Dim closeCross() As Point = {New Point(0, 0), New Point(2, 0), New Point(5, 3), New Point(8, 0), New Point(10, 0), _
                                    New Point(6, 4), New Point(10, 8), New Point(8, 8), New Point(5, 5), _
                                    New Point(2, 8), New Point(0, 8), New Point(4, 4)}
        Dim r As New Rectangle
        ' One pixel less than the control, so the border's right and bottom edges stay inside the
        ' client area.
        r.Size = New Size(Me.Width - 1, Me.Height - 1)

        If m_hover Then
            e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            e.Graphics.FillRectangle(New LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height), GradientHelpers.RenderColors.GetButtonSelectedGradientBegin(Me.m_renderMode, Me.m_lightColor), GradientHelpers.RenderColors.GetButtonSelectedGradientEnd(Me.m_renderMode, Me.m_darkColor)), r)
            e.Graphics.DrawRectangle(New Pen(GradientHelpers.RenderColors.GetButtonPressedBorder(Me.m_renderMode, Me.m_darkestColor)), r)
            e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        End If

        Dim gp As New System.Drawing.Drawing2D.GraphicsPath()
        Dim m As New System.Drawing.Drawing2D.Matrix()
        ' Centres an 11-pixel box. The / yields a Double that is rounded to Integer, so Width 21
        ' gives 5 and Width 20 gives 4.5, rounded to 4. With Height 21, shapeY is 6.
        Dim shapeX As Integer = ((Me.Width - 11) / 2)
        Dim shapeY As Integer = ((Me.Height - 11) / 2) + 1
        If m_style = ArrowStyle.Drop Then
            ' The bar is 11 by 2 and the triangle sits 3 pixels lower, so with shapeX 5 and shapeY
            ' 6 its corners land at (5,9), (16,9) and (10,15).
            e.Graphics.FillRectangle(New SolidBrush(Me.ForeColor), shapeX, shapeY, 11, 2)
            gp.AddPolygon(dropTriangle)
            m.Translate(shapeX, shapeY + 3)
            gp.Transform(m)
            e.Graphics.FillPolygon(New SolidBrush(Me.ForeColor), gp.PathPoints)
        Else
            gp.AddPolygon(closeCross)
            m.Translate(shapeX, shapeY)
            gp.Transform(m)
            ' Outlining before filling also covers the edge pixels of the thin cross arms, not
            ' just the interior.
            e.Graphics.DrawPolygon(New Pen(Me.ForeColor), gp.PathPoints)
            e.Graphics.FillPolygon(New SolidBrush(Me.ForeColor), gp.PathPoints)
        End If
        gp.Dispose()
        m.Dispose()
    End Sub

    Private Sub DropArrowButton_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
        m_hover = True
        Me.Invalidate()
    End Sub

    Private Sub DropArrowButton_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        m_hover = False
        Me.Invalidate()
    End Sub

End Class
