Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>The program's sounds, read from My Project/Resources.resx.</summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("QQ丝路英雄辅助工具.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>Looped while a hostile army is on its way.</summary>
        Friend ReadOnly Property itemwarning() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("itemwarning")
            End Get
        End Property

        ''' <summary>Looped while a resource storage is full.</summary>
        Friend ReadOnly Property Petexplore() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("Petexplore")
            End Get
        End Property
    End Module
End Namespace
