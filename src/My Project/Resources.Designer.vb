Namespace My.Resources

    ''' <summary>
    ''' The project's resources, kept in Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SnychronizeBackupFolder.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property arrow_for_icon() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("arrow_for_icon"), Global.System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
