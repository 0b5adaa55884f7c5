' Stand-in for the Krypton Toolkit (ComponentFactory.Krypton.Toolkit), which no package registry
' here serves. Plain WinForms underneath, with only the members that the program's designers use.
Namespace ComponentFactory.Krypton.Toolkit

    Public Enum PaletteModeManager
        Office2010Black
    End Enum

    Public Enum PaletteBackStyle
        Standard
    End Enum

    Public Enum ButtonStyle
        Standard
    End Enum

    Public Class KryptonForm
        Inherits Form
    End Class

    Public Class KryptonManager
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property GlobalPaletteMode As PaletteModeManager
    End Class

    Public Class KryptonPanel
        Inherits Panel
        Implements ISupportInitialize

        Private backStyle As PaletteBackStyle

        ' A panel given its own back style draws dark, as the black palette does, so that white
        ' text on it can be read.
        Public Property PanelBackStyle As PaletteBackStyle
            Get
                Return backStyle
            End Get
            Set(ByVal value As PaletteBackStyle)
                backStyle = value
                BackColor = Color.FromArgb(40, 40, 40)
                ForeColor = Color.White
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class KryptonButton
        Inherits Button

        Public Sub New()
            Values = New ButtonValues(Me)
        End Sub

        Public Property ButtonStyle As ButtonStyle
        Public ReadOnly Property Values As ButtonValues
    End Class

    ''' <summary>The image and text of a KryptonButton, shown on the button itself.</summary>
    Public Class ButtonValues
        Private ReadOnly owner As Button

        Friend Sub New(ByVal owner As Button)
            Me.owner = owner
        End Sub

        Public Property Image As Image
            Get
                Return owner.Image
            End Get
            Set(ByVal value As Image)
                owner.Image = value
                owner.TextImageRelation = TextImageRelation.ImageBeforeText
            End Set
        End Property

        Public Property Text As String
            Get
                Return owner.Text
            End Get
            Set(ByVal value As String)
                owner.Text = value
            End Set
        End Property
    End Class

End Namespace
