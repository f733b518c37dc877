Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource module for the program's resource file (Resources.resx), which
    '''  LocalizedResources reads as well.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function Text(ByVal name As String) As String
            Return ResourceManager.GetString(name)
        End Function

        Private Function Picture(ByVal name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property Font() As String
            Get
                Return Text("Font")
            End Get
        End Property

        Friend ReadOnly Property MigrazioneAdium() As String
            Get
                Return Text("MigrazioneAdium")
            End Get
        End Property

        Friend ReadOnly Property MigrazioneAmsn() As String
            Get
                Return Text("MigrazioneAmsn")
            End Get
        End Property

        Friend ReadOnly Property MigrazioneEmesene() As String
            Get
                Return Text("MigrazioneEmesene")
            End Get
        End Property

        Friend ReadOnly Property MigrazioneEmeseneAndKopete() As String
            Get
                Return Text("MigrazioneEmeseneAndKopete")
            End Get
        End Property

        Friend ReadOnly Property MigrazioneFile() As String
            Get
                Return Text("MigrazioneFile")
            End Get
        End Property

        Friend ReadOnly Property MigrazioneGaim() As String
            Get
                Return Text("MigrazioneGaim")
            End Get
        End Property

        Friend ReadOnly Property MigrazioneKopete() As String
            Get
                Return Text("MigrazioneKopete")
            End Get
        End Property

        Friend ReadOnly Property MigrazioneLicq() As String
            Get
                Return Text("MigrazioneLicq")
            End Get
        End Property

        Friend ReadOnly Property MigrazionePidgin() As String
            Get
                Return Text("MigrazionePidgin")
            End Get
        End Property

        Friend ReadOnly Property btn_crea() As String
            Get
                Return Text("btn_crea")
            End Get
        End Property

        Friend ReadOnly Property btn_guida() As String
            Get
                Return Text("btn_guida")
            End Get
        End Property

        Friend ReadOnly Property lblInserisci() As String
            Get
                Return Text("lblInserisci")
            End Get
        End Property

        Friend ReadOnly Property svuota_sfoglia() As String
            Get
                Return Text("svuota_sfoglia")
            End Get
        End Property

        Friend ReadOnly Property facebook() As Global.System.Drawing.Bitmap
            Get
                Return Picture("facebook")
            End Get
        End Property

        Friend ReadOnly Property twitter() As Global.System.Drawing.Bitmap
            Get
                Return Picture("twitter")
            End Get
        End Property

        Friend ReadOnly Property youtube() As Global.System.Drawing.Bitmap
            Get
                Return Picture("youtube")
            End Get
        End Property

    End Module

End Namespace
