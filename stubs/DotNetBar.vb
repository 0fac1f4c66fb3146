' Stand-in for DevComponents DotNetBar, a commercial control library that no registry here
' serves. Only the members the forms use: Office2007Form is a plain Form, ProgressBarX a plain
' ProgressBar that shows a marquee when asked.
Namespace Global.DevComponents.DotNetBar

    Public Class Office2007Form
        Inherits System.Windows.Forms.Form
    End Class

    Public Enum eCornerType
        [Default]
        Square
        Rounded
    End Enum

    Public Enum eProgressItemType
        Standard
        Marquee
    End Enum

    Public Enum eDotNetBarStyle
        OfficeXP
        Office2003
        VS2005
        Office2007
    End Enum

    Public Class ElementStyle
        Public Property CornerType As eCornerType
    End Class

End Namespace

Namespace Global.DevComponents.DotNetBar.Controls

    Public Class ProgressBarX
        Inherits System.Windows.Forms.ProgressBar

        ' DotNetBar's bar takes a transparent BackColor (Form5 sets one); a plain ProgressBar throws.
        Public Sub New()
            SetStyle(System.Windows.Forms.ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public ReadOnly Property BackgroundStyle As New ElementStyle

        Public Shadows Property Style As eDotNetBarStyle

        Public Property ProgressType As eProgressItemType
            Get
                Return If(MyBase.Style = System.Windows.Forms.ProgressBarStyle.Marquee, eProgressItemType.Marquee, eProgressItemType.Standard)
            End Get
            Set(value As eProgressItemType)
                MyBase.Style = If(value = eProgressItemType.Marquee, System.Windows.Forms.ProgressBarStyle.Marquee, System.Windows.Forms.ProgressBarStyle.Continuous)
            End Set
        End Property
    End Class

End Namespace
