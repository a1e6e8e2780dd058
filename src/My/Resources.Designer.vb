Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The project's resources: the status picture of the dashboard.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Server.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Server_Internal_48() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Server_Internal_48"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
