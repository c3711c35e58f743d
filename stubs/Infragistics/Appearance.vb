' Stand-in for the Infragistics.Win appearance types that frmMain uses: written from frmMain's
' calls, not from the maker's library. An Appearance keeps its values; a change of Image is
' passed to the control that shows it.
Namespace Infragistics.Win

    Public Enum GradientStyle
        Vertical
    End Enum

    Public Enum UIElementBorderStyle
        Solid
    End Enum

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum Alpha
        Opaque
    End Enum

    Public Enum HAlign
        Left
    End Enum

    Public Enum VAlign
        Middle
    End Enum

    Public Enum UIElementButtonStyle
        ButtonSoft
    End Enum

    Public Class FontData
        Public Property BoldAsString As String
        Public Property Tag As Object
    End Class

    Public Class Appearance
        ''' <summary>Called when Image changes, so that the owner shows the new image.</summary>
        Friend Changed As Action
        Private m_image As Image

        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackColorDisabled As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderColor As Color
        Public Property BorderAlpha As Alpha
        Public Property ForeColor As Color
        Public Property ImageHAlign As HAlign
        Public Property ImageVAlign As VAlign
        Public ReadOnly Property FontData As New FontData

        Public Property Image As Image
            Get
                Return m_image
            End Get
            Set(ByVal value As Image)
                m_image = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property
    End Class
End Namespace
