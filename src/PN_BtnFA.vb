' Button of the program's screens on FontAwesome.Sharp.IconButton: a style palette (PN_Style),
' a rounded border (PN_BorderRadius, PN_BorderSize, PN_BorderBackColor), hover colours and a
' check state (PN_IsCheck buttons of one panel act as one group: checking one unchecks the others).
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class PN_BtnFA
    Inherits FontAwesome.Sharp.IconButton

    ''' <summary>
    ''' Current check state; assigning through PN_Checked also unchecks sibling buttons, while this
    ''' field alone does not.
    ''' </summary>
    Private vChecked As Boolean = False
    ''' <summary>
    ''' Only when True does a click check the button (see OnClick); PN_Checked itself can still be
    ''' set either way by code.
    ''' </summary>
    Private vIsCheck As Boolean = False
    Private vStyle As String = Nothing
    Private vBorderRadius As Integer = 0
    Private vBorderSize As Integer = 0
    Private vBorderBackColor As Color = SystemColors.Control
    Private vColorChecked As Color = Color.Empty
    Private vColorCheckedHover As Color = Color.Empty
    Private vIconColorHover As Color = Color.Empty
    ''' <summary>
    ''' Back colour of the unchecked state, captured in OnCreateControl; while it is Color.Empty,
    ''' Aplica_Cores returns at once, so no state colours apply before the control is created.
    ''' </summary>
    Private vBackColorNormal As Color = Color.Empty
    Private vIconColorNormal As Color = Color.Empty
    ''' <summary>
    ''' True between OnMouseEnter and OnMouseLeave; it selects the hover colours in Aplica_Cores.
    ''' </summary>
    Private vHover As Boolean = False
    ''' <summary>
    ''' Set only while Aplica_Cores writes colours, so the IconColor setter and OnBackColorChanged
    ''' do not take a state colour for the normal one.
    ''' </summary>
    Private vAplicando As Boolean = False

    ' A colour set by the screen's code becomes the normal colour of the button.
    Public Overrides Property IconColor As Color
        Get
            Return MyBase.IconColor
        End Get
        Set(value As Color)
            MyBase.IconColor = value
            If Not vAplicando Then vIconColorNormal = value
        End Set
    End Property

    Protected Overrides Sub OnBackColorChanged(e As EventArgs)
        ' After creation, a back colour set from outside (PN_Style or screen code) becomes the new
        ' normal colour; before creation it is left for OnCreateControl to capture.
        If Not vAplicando And vBackColorNormal <> Color.Empty Then vBackColorNormal = BackColor
        MyBase.OnBackColorChanged(e)
    End Sub

    Public Property PN_IsCheck As Boolean
        Get
            Return vIsCheck
        End Get
        Set(value As Boolean)
            vIsCheck = value
        End Set
    End Property

    Public Property PN_Checked As Boolean
        Get
            Return vChecked
        End Get
        Set(value As Boolean)
            vChecked = value
            ' Checking unchecks every other PN_BtnFA with PN_IsCheck in the same parent; the
            ' nested setter runs with False, so it skips this loop and does not recurse further.
            ' Unchecking touches no sibling.
            If value And Not IsNothing(Parent) Then
                For Each c As Control In Parent.Controls
                    If c IsNot Me AndAlso TypeOf c Is PN_BtnFA Then
                        Dim b As PN_BtnFA = c
                        If b.PN_IsCheck And b.PN_Checked Then b.PN_Checked = False
                    End If
                Next
            End If
            ' Repaints this button for its new state; each unchecked sibling repaints in its own
            ' setter call.
            Aplica_Cores()
        End Set
    End Property

    Public Property PN_ColorChecked As Color
        Get
            Return vColorChecked
        End Get
        Set(value As Color)
            vColorChecked = value
            Aplica_Cores()
        End Set
    End Property

    Public Property PN_ColorCheckedHover As Color
        Get
            Return vColorCheckedHover
        End Get
        Set(value As Color)
            ' No Aplica_Cores here or in PN_IconColorHover: the new hover colour shows at the next
            ' mouse enter or leave.
            vColorCheckedHover = value
        End Set
    End Property

    Public Property PN_IconColorHover As Color
        Get
            Return vIconColorHover
        End Get
        Set(value As Color)
            vIconColorHover = value
        End Set
    End Property

    Public Property PN_BorderSize As Integer
        Get
            Return vBorderSize
        End Get
        Set(value As Integer)
            vBorderSize = value
            Invalidate()
        End Set
    End Property

    Public Property PN_BorderRadius As Integer
        Get
            Return vBorderRadius
        End Get
        Set(value As Integer)
            vBorderRadius = value
            ' Rebuilds the clipping region at once, since its shape depends on the radius.
            Arredonda()
        End Set
    End Property

    Public Property PN_BorderBackColor As Color
        Get
            Return vBorderBackColor
        End Get
        Set(value As Color)
            vBorderBackColor = value
            Invalidate()
        End Set
    End Property

    ' Primary, Info, Success, Warning, Danger: the colours the screens give such buttons.
    <DefaultValue(CStr(Nothing))>
    Public Property PN_Style As String
        Get
            Return vStyle
        End Get
        Set(value As String)
            vStyle = value
            Dim vCor As Color = Color.Empty
            ' Matched case-insensitively; appending "" turns Nothing into an empty string, which,
            ' like any unknown name, leaves vCor empty and the look unchanged.
            Select Case LCase(value & "")
                Case "primary", "info" : vCor = Color.FromArgb(24, 159, 204)
                Case "success" : vCor = Color.FromArgb(40, 172, 100)
                Case "warning" : vCor = Color.FromArgb(234, 158, 72)
                Case "danger" : vCor = Color.FromArgb(217, 83, 79)
            End Select
            If vCor <> Color.Empty Then
                BackColor = vCor
                ForeColor = Color.White
                IconColor = Color.White
                FlatStyle = FlatStyle.Flat
                FlatAppearance.BorderSize = 0
                ' Flat hover and press colours are lighter and darker shades of the style colour.
                FlatAppearance.MouseOverBackColor = ControlPaint.Light(vCor)
                FlatAppearance.MouseDownBackColor = ControlPaint.Dark(vCor)
            End If
        End Set
    End Property

    ' Back colour and icon colour for the current checked/hover state.
    Private Sub Aplica_Cores()
        If vBackColorNormal = Color.Empty Then Exit Sub
        vAplicando = True
        If vChecked Then
            ' Checked state picks the checked-hover colour when hovering and set, else the checked
            ' colour, else the normal colour darkened by 5 percent.
            If vHover And vColorCheckedHover <> Color.Empty Then
                MyBase.BackColor = vColorCheckedHover
            ElseIf vColorChecked <> Color.Empty Then
                MyBase.BackColor = vColorChecked
            Else
                MyBase.BackColor = ControlPaint.Dark(vBackColorNormal, 0.05F)
            End If
        Else
            MyBase.BackColor = vBackColorNormal
        End If
        ' The icon colour is chosen apart from the check state; with no normal icon colour
        ' recorded the icon keeps its current colour.
        If vHover And vIconColorHover <> Color.Empty Then
            MyBase.IconColor = vIconColorHover
        ElseIf vIconColorNormal <> Color.Empty Then
            MyBase.IconColor = vIconColorNormal
        End If
        vAplicando = False
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' The back colour at creation becomes the normal colour, and from here on Aplica_Cores is
        ' active.
        vBackColorNormal = BackColor
        Aplica_Cores()
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        vHover = True
        Aplica_Cores()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        vHover = False
        Aplica_Cores()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        ' A check button stays checked on a second click; it is unchecked only when a sibling is
        ' checked or by code.
        If vIsCheck Then PN_Checked = True
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' The region is built from the size, so it is rebuilt on every resize.
        Arredonda()
    End Sub

    Private Function Caminho(r As Rectangle) As GraphicsPath
        ' The arc diameter is twice the radius, kept at least 1 so AddArc never gets a zero size.
        ' Radius 8 on a 100x30 button gives 16x16 corner arcs at x 0 and 84, y 0 and 14.
        Dim d As Integer = Math.Max(1, vBorderRadius * 2)
        Dim gp As New GraphicsPath()
        gp.AddArc(r.X, r.Y, d, d, 180, 90)
        gp.AddArc(r.Right - d, r.Y, d, d, 270, 90)
        gp.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
        gp.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
        gp.CloseFigure()
        Return gp
    End Function

    Private Sub Arredonda()
        ' Unless both sides exceed twice the radius, the corners would overlap, so the button
        ' stays rectangular with no region.
        If vBorderRadius > 0 And Width > vBorderRadius * 2 And Height > vBorderRadius * 2 Then
            Region = New Region(Caminho(New Rectangle(0, 0, Width, Height)))
        Else
            Region = Nothing
        End If
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Drawn after the base paint so the border lies over the button face.
        If vBorderRadius > 0 And vBorderSize > 0 And Width > vBorderRadius * 2 Then
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Using p As New Pen(vBorderBackColor, vBorderSize)
                ' Width - 1 and Height - 1 put the path's right and bottom edges on the last pixel
                ' inside the control.
                e.Graphics.DrawPath(p, Caminho(New Rectangle(0, 0, Width - 1, Height - 1)))
            End Using
        End If
    End Sub
End Class
