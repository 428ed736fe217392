Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The wizard's pictures (blank placeholders); Translate reads the base name.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GARNELIA.WIN.DBWizard.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetBitmap(name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property Database64x64() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Database64x64")
            End Get
        End Property

        Friend ReadOnly Property DatabaseEdit() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("DatabaseEdit")
            End Get
        End Property

        Friend ReadOnly Property DatabaseEdit1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("DatabaseEdit1")
            End Get
        End Property

        Friend ReadOnly Property DatabaseNew1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("DatabaseNew1")
            End Get
        End Property

        Friend ReadOnly Property DatabaseNew11() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("DatabaseNew11")
            End Get
        End Property

        Friend ReadOnly Property DatabaseSearch1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("DatabaseSearch1")
            End Get
        End Property

        Friend ReadOnly Property DatabaseSearch2() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("DatabaseSearch2")
            End Get
        End Property

        Friend ReadOnly Property DatabaseSearch21() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("DatabaseSearch21")
            End Get
        End Property

        Friend ReadOnly Property DatabaseService64x64() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("DatabaseService64x64")
            End Get
        End Property

        Friend ReadOnly Property GARNELIA_LOGO_32x32_2() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("GARNELIA_LOGO_32x32_2")
            End Get
        End Property

        Friend ReadOnly Property Go() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Go")
            End Get
        End Property

        Friend ReadOnly Property NavigateForward() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("NavigateForward")
            End Get
        End Property

        Friend ReadOnly Property Pfeil_l() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Pfeil_l")
            End Get
        End Property

        Friend ReadOnly Property Pfeil_l_check() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Pfeil_l_check")
            End Get
        End Property

        Friend ReadOnly Property Pfeil_links() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Pfeil_links")
            End Get
        End Property

        Friend ReadOnly Property Pfeil_links_2() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Pfeil_links_2")
            End Get
        End Property

        Friend ReadOnly Property Pfeil_links_2_checked() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Pfeil_links_2_checked")
            End Get
        End Property

        Friend ReadOnly Property Pfeil_links_checked() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Pfeil_links_checked")
            End Get
        End Property

        Friend ReadOnly Property Pfeil_r() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Pfeil_r")
            End Get
        End Property

        Friend ReadOnly Property Pfeil_r1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Pfeil_r1")
            End Get
        End Property

        Friend ReadOnly Property Pfeil_r_check() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Pfeil_r_check")
            End Get
        End Property

        Friend ReadOnly Property Remember() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Remember")
            End Get
        End Property

        Friend ReadOnly Property Remember1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Remember1")
            End Get
        End Property

        Friend ReadOnly Property Save1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Save1")
            End Get
        End Property

        Friend ReadOnly Property exit22xp() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("exit22xp")
            End Get
        End Property

        Friend ReadOnly Property next22xp() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("next22xp")
            End Get
        End Property

        Friend ReadOnly Property ok1() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("ok1")
            End Get
        End Property

        Friend ReadOnly Property previous22xp() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("previous22xp")
            End Get
        End Property

        Friend ReadOnly Property scan() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("scan")
            End Get
        End Property

    End Module

End Namespace
