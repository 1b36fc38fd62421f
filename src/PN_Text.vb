' Text box of the program's screens: a TextBox inside a thin frame that takes PN_BorderColorOn
' while it has the focus. PNFormato limits what is typed (PInteiro digits, PMoeda/PDouble numbers)
' and formats money when the edit ends. TextChangeComplete is raised when an edit ends (Enter or
' leaving the box) with a changed text; TextAnterior is the text of the previous completed edit.
Imports System.ComponentModel

''' <summary>
''' Double-clicking the control in the designer creates a TextChangeComplete handler.
''' </summary>
<DefaultEvent("TextChangeComplete")>
Public Class PN_Text
    Inherits UserControl

    ''' <summary>
    ''' PString leaves typing unfiltered; the others filter keys in vTxt_KeyPress, and only PMoeda
    ''' also formats.
    ''' </summary>
    Public Enum TextFormato
        PString = 0
        PInteiro = 1
        PMoeda = 2
        PDouble = 3
    End Enum

    Public Event TextChangeComplete(sender As Object, e As EventArgs)
    Public Event LostFocus2(sender As Object, e As EventArgs)
    Public Event KeyUp2(sender As Object, e As KeyEventArgs)
    Public Event KeyPressEnter(sender As Object, e As EventArgs)

    ''' <summary>
    ''' The inner box holds the real text; its events are forwarded or re-raised as this control's.
    ''' </summary>
    Private WithEvents vTxt As New TextBox
    Private vFormato As TextFormato = TextFormato.PString
    Private vBorderColorOn As Color = Color.MediumTurquoise
    ''' <summary>
    ''' Frame colour saved on Enter and restored on Leave; Color.Empty means no Enter has happened
    ''' yet, so Leave keeps the current colour.
    ''' </summary>
    Private vBorderColorOff As Color = Color.Empty
    Private vTextAnterior As String = ""
    ''' <summary>
    ''' Set only by changes made while the inner box has focus, so text set by code does not raise
    ''' TextChangeComplete.
    ''' </summary>
    Private vAlterado As Boolean = False

    Public Sub New()
        vTxt.BorderStyle = BorderStyle.None
        vTxt.Dock = DockStyle.Fill
        ' The 1-pixel padding leaves a ring of this control's BackColor around the docked box, and
        ' that ring is the frame.
        Padding = New Padding(1)
        MyBase.BackColor = Color.Gainsboro
        Controls.Add(vTxt)
        Size = New Size(100, 24)
    End Sub

    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overrides Property Text As String
        Get
            Return vTxt.Text
        End Get
        Set(value As String)
            ' Money gets two decimals and grouping, with separators from the current culture:
            ' 1234.5 becomes 1,234.50 in an English culture.
            If vFormato = TextFormato.PMoeda AndAlso IsNumeric(value) Then value = Format(CDbl(value), "#,##0.00")
            vTxt.Text = value
        End Set
    End Property

    Public ReadOnly Property TextAnterior As String
        Get
            Return vTextAnterior
        End Get
    End Property

    Public Property TextAlign As HorizontalAlignment
        Get
            Return vTxt.TextAlign
        End Get
        Set(value As HorizontalAlignment)
            vTxt.TextAlign = value
        End Set
    End Property

    Public Property MaxLength As Integer
        Get
            Return vTxt.MaxLength
        End Get
        Set(value As Integer)
            vTxt.MaxLength = value
        End Set
    End Property

    Public Property ReadOnly2 As Boolean
        Get
            Return vTxt.ReadOnly
        End Get
        Set(value As Boolean)
            vTxt.ReadOnly = value
        End Set
    End Property

    Public Property Password As Boolean
        Get
            Return vTxt.UseSystemPasswordChar
        End Get
        Set(value As Boolean)
            vTxt.UseSystemPasswordChar = value
        End Set
    End Property

    Public Property MultiLineScroll As Boolean
        Get
            Return vTxt.Multiline
        End Get
        Set(value As Boolean)
            vTxt.Multiline = value
            vTxt.ScrollBars = If(value, ScrollBars.Vertical, ScrollBars.None)
        End Set
    End Property

    Public Property PN_BackColorText As Color
        Get
            Return vTxt.BackColor
        End Get
        Set(value As Color)
            vTxt.BackColor = value
        End Set
    End Property

    Public Property PN_BorderColorOn As Color
        Get
            Return vBorderColorOn
        End Get
        Set(value As Color)
            vBorderColorOn = value
        End Set
    End Property

    Public Property PNFormato As TextFormato
        Get
            Return vFormato
        End Get
        Set(value As TextFormato)
            vFormato = value
        End Set
    End Property

    Public Sub SetFocusAll()
        vTxt.Focus()
        vTxt.SelectAll()
    End Sub

    ''' <summary>
    ''' Shadows Focus so the caret goes to the inner box rather than to the container.
    ''' </summary>
    Public Shadows Function Focus() As Boolean
        Return vTxt.Focus()
    End Function

    ' Ends an edit: money is formatted, and TextChangeComplete is raised when the text changed.
    Private Sub Completa()
        If vFormato = TextFormato.PMoeda AndAlso vTxt.Text <> "" Then
            ' Non-numeric money text becomes zero with two decimals; empty text stays empty.
            If IsNumeric(vTxt.Text) Then vTxt.Text = Format(CDbl(vTxt.Text), "#,##0.00") Else vTxt.Text = Format(0, "0.00")
        End If
        If vAlterado Then
            vAlterado = False
            RaiseEvent TextChangeComplete(Me, EventArgs.Empty)
            ' Stored after the event, so handlers still read the text of the previous edit through
            ' TextAnterior.
            vTextAnterior = vTxt.Text
        End If
    End Sub

    Private Sub vTxt_TextChanged(sender As Object, e As EventArgs) Handles vTxt.TextChanged
        If vTxt.Focused Then vAlterado = True
        ' Every change, by code or by typing, still raises this control's TextChanged.
        OnTextChanged(e)
    End Sub

    Private Sub vTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles vTxt.KeyPress
        If e.KeyChar = Chr(13) Then
            ' A single-line box swallows Enter; a multiline one does not suppress it here, and the
            ' edit is completed in both cases.
            If Not vTxt.Multiline Then e.Handled = True
            Completa()
            RaiseEvent KeyPressEnter(Me, EventArgs.Empty)
            ' Enter and, below, control keys such as Backspace return before OnKeyPress, so this
            ' control's KeyPress never sees them.
            Exit Sub
        End If
        If Char.IsControl(e.KeyChar) Then Exit Sub
        Select Case vFormato
            Case TextFormato.PInteiro
                If Not Char.IsDigit(e.KeyChar) Then e.Handled = True
            Case TextFormato.PMoeda, TextFormato.PDouble
                If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = "," Or e.KeyChar = "." Or e.KeyChar = "-") Then e.Handled = True
        End Select
        ' Rejected keys arrive here marked Handled, so KeyPress handlers can see that they were
        ' refused.
        OnKeyPress(e)
    End Sub

    Private Sub vTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles vTxt.KeyUp
        ' Re-raised as KeyUp2, not as this control's KeyUp.
        RaiseEvent KeyUp2(Me, e)
    End Sub

    Private Sub vTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles vTxt.KeyDown
        OnKeyDown(e)
    End Sub

    Private Sub vTxt_Enter(sender As Object, e As EventArgs) Handles vTxt.Enter
        vBorderColorOff = MyBase.BackColor
        ' The frame takes the focus colour while the inner box is active.
        MyBase.BackColor = vBorderColorOn
    End Sub

    Private Sub vTxt_Leave(sender As Object, e As EventArgs) Handles vTxt.Leave
        If vBorderColorOff <> Color.Empty Then MyBase.BackColor = vBorderColorOff
        ' The frame is restored before completing, so leaving the box formats money and may raise
        ' TextChangeComplete.
        Completa()
    End Sub

    Private Sub vTxt_LostFocus(sender As Object, e As EventArgs) Handles vTxt.LostFocus
        RaiseEvent LostFocus2(Me, EventArgs.Empty)
    End Sub

    Private Sub vTxt_Click(sender As Object, e As EventArgs) Handles vTxt.Click
        ' Clicks on the inner box become this control's Click.
        OnClick(e)
    End Sub
End Class
