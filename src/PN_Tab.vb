' TabControl of the program's screens: PN_MostraAbas = False hides the tab headers (the pages
' are switched by code through SelectedIndex).
Public Class PN_Tab
    Inherits TabControl

    Private vMostraAbas As Boolean = True

    Public Property PN_MostraAbas As Boolean
        Get
            Return vMostraAbas
        End Get
        Set(value As Boolean)
            vMostraAbas = value
            If Not IsNothing(SelectedTab) Then SelectedTab.Bounds = DisplayRectangle
            PerformLayout()
            Invalidate()
        End Set
    End Property

    Public Overrides ReadOnly Property DisplayRectangle As Rectangle
        Get
            If vMostraAbas Or DesignMode Then Return MyBase.DisplayRectangle
            Return New Rectangle(0, 0, Width, Height)
        End Get
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' TCM_ADJUSTRECT: no room for the headers when they are hidden.
        If m.Msg = &H1328 And Not vMostraAbas And Not DesignMode Then
            m.Result = CType(1, IntPtr)
            Exit Sub
        End If
        MyBase.WndProc(m)
    End Sub
End Class
