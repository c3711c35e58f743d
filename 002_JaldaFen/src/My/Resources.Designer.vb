Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class for the images in Resources.resx.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("JaldaFen.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetBitmap(ByVal name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property FullScreen() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("FullScreen")
            End Get
        End Property

        Friend ReadOnly Property help() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("help")
            End Get
        End Property

        Friend ReadOnly Property PortraitLandscapeHS() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("PortraitLandscapeHS")
            End Get
        End Property

        Friend ReadOnly Property printer() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("printer")
            End Get
        End Property

        Friend ReadOnly Property PrintPreviewHS() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("PrintPreviewHS")
            End Get
        End Property

        Friend ReadOnly Property PropertiesHS() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("PropertiesHS")
            End Get
        End Property
    End Module
End Namespace
