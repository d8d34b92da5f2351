Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>The project's resources (Resources.resx): cybeno1, the logo of the main window.</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Cybeno.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property cybeno1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cybeno1"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
