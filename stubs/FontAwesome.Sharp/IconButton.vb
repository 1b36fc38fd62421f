' Stand-in for FontAwesome.Sharp (not served by the package registry): only the members the
' program's designers set. The button is drawn plainly: its text, and as icon a small circle
' with the first letter of the IconChar name in IconColor (no icon font).

Public Enum FlipOrientation
    Normal = 0
End Enum

Public Enum IconChar
    None = 0
    ''' <summary>
    ''' Members are numbered in order here, while FontAwesome.Sharp gives each member its glyph's
    ''' code point, so the numeric values differ from the library's.
    ''' </summary>
    ArrowLeft
    Bars
    Boxes
    Calculator
    CalendarCheck
    CartShopping
    Check
    CircleXmark
    Copy
    Edit
    EllipsisV
    EllipsisVertical
    ExclamationTriangle
    ExternalLinkAlt
    FileInvoice
    Filter
    Gift
    IdBadge
    InfoCircle
    List
    Minus
    MoneyCheckAlt
    MoneyCheckDollar
    PenToSquare
    PowerOff
    Print
    Refresh
    Retweet
    Search
    ShoppingCart
    Sync
    Times
    TimesCircle
    TrashAlt
    Truck
    Undo
    UpRightFromSquare
    UserCheck
    WindowMaximize
    WindowRestore
    Xmark
End Enum

Public Class IconButton
    Inherits Button

    Private vIconChar As IconChar = IconChar.None
    Private vIconColor As Color = Color.Black
    Private vIconSize As Integer = 24
    Private vRotation As Double = 0
    Private vFlip As FlipOrientation = FlipOrientation.Normal

    Public Property IconChar As IconChar
        Get
            Return vIconChar
        End Get
        Set(value As IconChar)
            vIconChar = value
            Redesenha()
        End Set
    End Property

    Public Overridable Property IconColor As Color
        Get
            Return vIconColor
        End Get
        Set(value As Color)
            vIconColor = value
            Redesenha()
        End Set
    End Property

    Public Property IconSize As Integer
        Get
            Return vIconSize
        End Get
        Set(value As Integer)
            vIconSize = value
            Redesenha()
        End Set
    End Property

    Public Property Rotation As Double
        Get
            Return vRotation
        End Get
        Set(value As Double)
            ' Rotation and Flip are only stored in this stub and never change the drawn image,
            ' unlike FontAwesome.Sharp, which applies both to the icon.
            vRotation = value
        End Set
    End Property

    Public Property Flip As FlipOrientation
        Get
            Return vFlip
        End Get
        Set(value As FlipOrientation)
            vFlip = value
        End Set
    End Property

    ' Draws the plain glyph into Image: a circle with the first letter of the icon's name.
    Protected Sub Redesenha()
        If vIconChar = IconChar.None OrElse vIconSize <= 0 Then
            Image = Nothing
            Exit Sub
        End If
        Dim vSize As Integer = Math.Max(8, Math.Min(vIconSize, 64))
        Dim vBmp As New Bitmap(vSize, vSize)
        Using g As Graphics = Graphics.FromImage(vBmp)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using p As New Pen(vIconColor, Math.Max(1, vSize \ 12))
                g.DrawEllipse(p, 2, 2, vSize - 5, vSize - 5)
            End Using
            Dim vNome As String = [Enum].GetName(GetType(IconChar), vIconChar)
            If String.IsNullOrEmpty(vNome) Then vNome = "?"
            Using f As New Font(FontFamily.GenericSansSerif, Math.Max(5.0F, vSize * 0.4F), FontStyle.Bold, GraphicsUnit.Pixel)
                Using b As New SolidBrush(vIconColor)
                    Dim sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    g.DrawString(vNome.Substring(0, 1), f, b, New RectangleF(0, 0, vSize, vSize), sf)
                End Using
            End Using
        End Using
        Image = vBmp
    End Sub
End Class
