''' <summary>
''' Shows a colour inside a border; a click lets the user pick another colour.
''' </summary>
Public Class ColorSetter
    Inherits UserControl

    Private nColor As System.Drawing.Color = System.Drawing.Color.Black
    Private nAnyColor As Boolean = False
    Private nFullOpen As Boolean = False
    Private nBorderWidth As Integer = 2

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint _
                 Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
    End Sub

    ''' <summary>The colour shown and chosen.</summary>
    Public Property Color() As System.Drawing.Color
        Get
            Return nColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            nColor = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>Whether the colour dialog offers every colour, not only the basic ones.</summary>
    Public Property AnyColor() As Boolean
        Get
            Return nAnyColor
        End Get
        Set(ByVal Value As Boolean)
            nAnyColor = Value
        End Set
    End Property

    ''' <summary>Whether the colour dialog opens with its custom colour part shown.</summary>
    Public Property FullOpen() As Boolean
        Get
            Return nFullOpen
        End Get
        Set(ByVal Value As Boolean)
            nFullOpen = Value
        End Set
    End Property

    ''' <summary>Width in pixels of the border around the colour.</summary>
    Public Property BorderWidth() As Integer
        Get
            Return nBorderWidth
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Value = 0
            End If
            nBorderWidth = Value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim rect As New Rectangle(nBorderWidth, nBorderWidth, _
                                  ClientSize.Width - 2 * nBorderWidth, ClientSize.Height - 2 * nBorderWidth)
        If rect.Width <= 0 OrElse rect.Height <= 0 Then
            Exit Sub
        End If
        Dim brush As New SolidBrush(nColor)
        e.Graphics.FillRectangle(brush, rect)
        brush.Dispose()
        e.Graphics.DrawRectangle(SystemPens.ControlDark, rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
    End Sub

    ''' <summary>
    ''' Opens a colour dialog on the current colour and takes the colour chosen.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        Dim dlgColor As New ColorDialog
        dlgColor.AnyColor = nAnyColor
        dlgColor.FullOpen = nFullOpen
        dlgColor.Color = nColor
        If dlgColor.ShowDialog(Me) = DialogResult.OK Then
            Color = dlgColor.Color
        End If
        dlgColor.Dispose()
    End Sub

End Class
