' Stand-in for the Dbi.WinControl control suite: dbiTabs, a TabControl whose pages show their
' Title on the tab.

Namespace Dbi.WinControl.Tabs

    Public Enum enumPageBorder
        None
    End Enum

    Public Enum enumPageColorType
        ColorTable
    End Enum

    Public Enum enumTabBorder
        Both
    End Enum

    Public Enum enumTabStyle
        WinformPS
    End Enum

    Public Class TabChangeEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>A page of a dbiTabs; Title is the text on its tab.</summary>
    Public Class TabPage
        Inherits System.Windows.Forms.TabPage

        Public Property TabBackColor As Color
        Public Property TabBackColorTo As Color
        Public Property TabBorderColor As Color
        Public Property TabFillType As enumFillType
        Public Property TabForeColor As Color

        Public Property Title As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
    End Class

    ''' <summary>The pages of a dbiTabs. A page already added through Controls is not added again.</summary>
    Public Class dbiTabPageCollection
        Private ReadOnly _ownerTabs As dbiTabs

        Friend Sub New(ownerTabs As dbiTabs)
            _ownerTabs = ownerTabs
        End Sub

        Public Sub Add(page As TabPage)
            If Not _ownerTabs.TabPages.Contains(page) Then _ownerTabs.TabPages.Add(page)
        End Sub
    End Class

    ''' <summary>A TabControl that raises TabChange whenever another page is shown.</summary>
    Public Class dbiTabs
        Inherits TabControl

        Private ReadOnly _tabs As dbiTabPageCollection

        Public Event TabChange As EventHandler(Of TabChangeEventArgs)

        Public Sub New()
            _tabs = New dbiTabPageCollection(Me)
        End Sub

        Public ReadOnly Property Tabs As dbiTabPageCollection
            Get
                Return _tabs
            End Get
        End Property

        ''' <summary>
        ''' These appearance settings are only stored in this stub; nothing here draws with them, so
        ''' the tabs keep the plain TabControl look whatever they are set to.
        ''' </summary>
        Public Property BorderColor As Color
        Public Property BorderColorTo As Color
        Public Property HighlightColorFrom As Color
        Public Property HighlightColorTo As Color
        Public Property MaskColor As Color
        Public Property PageBorder As enumPageBorder
        Public Property PageColorType As enumPageColorType
        Public Property SelectedBackColor As Color
        Public Property SelectedBorderColor As Color
        Public Property SelectedFont As Font
        Public Property SelectedForeColor As Color
        Public Property SelectedSizeOffset As Point
        Public Property ShadowColorDark As Color
        Public Property ShadowColorLight As Color
        Public Property TabBackColor As Color
        Public Property TabBackColorTo As Color
        Public Property TabBorder As enumTabBorder
        Public Property TabBorderColor As Color
        Public Property TabFillType As enumFillType
        Public Property TabMargin As Integer
        Public Property TabStyle As enumTabStyle
        Public Property TabWidth As Integer

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent TabChange(Me, New TabChangeEventArgs)
        End Sub
    End Class

End Namespace
