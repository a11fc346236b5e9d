''' <summary>
''' Draws a clickable label that flips a checked state on each click and paints one of four color
''' and text combinations, chosen by that state and by whether the pointer is over it. Mouse enter
''' and leave set a hover flag and invalidate, and OnPaint then reads the flag and Checked to pick
''' the background, foreground and text, clears the surface and draws the text centered. A click
''' goes through the Checked setter, so CheckedChanged fires before Clicked. Only TextChecked and
''' TextUnchecked are drawn, never the inherited Text.
''' </summary>
Public Class ToggleLabel : Inherits Control
    Public Event CheckedChanged(sender As Object, e As EventArgs)
    Public Event Clicked(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Each color and text property is shown in the designer property grid and written into
    ''' designer code; setting one at run time does not repaint until something else invalidates the
    ''' control.
    ''' </summary>
    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property BackColorEnterUnchecked As Color

    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property ForeColorEnterUnchecked As Color

    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property BackColorEnterChecked As Color

    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property ForeColorEnterChecked As Color

    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property BackColorUnchecked As Color

    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property ForeColorUnchecked As Color

    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property BackColorChecked As Color

    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property ForeColorChecked As Color

    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property TextUnchecked As String

    <ComponentModel.Browsable(True), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property TextChecked As String

    Private _checked As Boolean
    Public Property Checked As Boolean
        Get
            Return _checked
        End Get
        Set(value As Boolean)
            ' Setting the value it already has does nothing, so no repaint is queued and no
            ' CheckedChanged is raised.
            If _checked <> value Then
                _checked = value
                UpdateDisplay()
                ' The field already holds the new value here, so handlers that read Checked see
                ' it.
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    Protected Overrides ReadOnly Property DefaultSize As Size
        Get
            Return New Size(100, 25)
        End Get
    End Property
    Public Sub New()
        ' UserPaint with AllPaintingInWmPaint leaves all drawing to OnPaint, and the double buffer
        ' keeps the full clear-and-redraw from flickering.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.UserPaint Or
                 ControlStyles.OptimizedDoubleBuffer,
                 True)
        BackColorEnterUnchecked = Color.FromArgb(128, 128, 128)
        BackColorEnterChecked = Color.FromArgb(128, 128, 128)
        BackColorUnchecked = Color.FromArgb(64, 64, 64)
        BackColorChecked = Color.FromArgb(96, 96, 96)
        ForeColorEnterUnchecked = Color.White
        ForeColorEnterChecked = Color.White
        ForeColorUnchecked = Color.FromArgb(160, 160, 160)
        ForeColorChecked = Color.White
        TextUnchecked = ""
        TextChecked = ""
        ' _checked already starts as False, so this set hits the equality guard and raises no
        ' event.
        Checked = False
    End Sub
    Private Sub UpdateDisplay()
        Invalidate()
    End Sub
    Private InHover As Boolean = False
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim bgColor As Color
        Dim fgColor As Color
        Dim displayText As String
        ' Example with the defaults: the pointer over an unchecked control gives background
        ' 128,128,128, white text and TextUnchecked; moving away drops to background 64,64,64 with
        ' text color 160,160,160.
        If InHover Then
            If Checked Then
                bgColor = BackColorEnterChecked
                fgColor = ForeColorEnterChecked
                displayText = TextChecked
            Else
                bgColor = BackColorEnterUnchecked
                fgColor = ForeColorEnterUnchecked
                displayText = TextUnchecked
            End If
        Else
            If Checked Then
                bgColor = BackColorChecked
                fgColor = ForeColorChecked
                displayText = TextChecked
            Else
                bgColor = BackColorUnchecked
                fgColor = ForeColorUnchecked
                displayText = TextUnchecked
            End If
        End If
        e.Graphics.Clear(bgColor)
        ' The text uses the control's Font and is centered both ways in the client area; an empty
        ' string leaves only the cleared background.
        TextRenderer.DrawText(e.Graphics, displayText, Font, ClientRectangle, fgColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)
    End Sub
    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)
        InHover = True
        UpdateDisplay()
    End Sub
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        InHover = False
        UpdateDisplay()
    End Sub
    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        Checked = Not Checked
        ' Clicked receives the original click arguments, after Checked has already changed.
        RaiseEvent Clicked(Me, e)
    End Sub
End Class
