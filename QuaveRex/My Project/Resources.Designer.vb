Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to the add-in's resources (My Project\Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("QuaveRex.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The add-in's logo, which getImage turns into a menu button picture.
        ''' </summary>
        Friend ReadOnly Property exislogo() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("exislogo"), Global.System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
