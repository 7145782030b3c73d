Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's images (Resources.resx): blank placeholders for the company logo and the
    ''' check mark.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("EDriveStudio.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property check2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("check2", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Firmenlogo_neu_klein() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Firmenlogo_neu_klein", Culture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
