Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Resource1.resx: PK, the public key that licence files are verified with (left empty).
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resource1

        Private resourceMan As Global.System.Resources.ResourceManager

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("EDriveStudio.Resource1", GetType(Resource1).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property PK() As String
            Get
                Return ResourceManager.GetString("PK")
            End Get
        End Property
    End Module
End Namespace
