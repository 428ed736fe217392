''' <summary>
''' Simple Image Cache class. Will cache commonly used images to aviod duplicate loads
''' Allows for better ressource cleanup if e.g. SVG images are used from a chace
''' </summary>
Public Class ImageCache
    Private Shared mGear48x48 As System.Drawing.Image = Nothing
    Private Shared mGearOk48x48 As System.Drawing.Image = Nothing
    Private Shared mGearWarning48x48 As System.Drawing.Image = Nothing
    Private Shared mGearDelete48x48 As System.Drawing.Image = Nothing

    ''' <summary>
    ''' Document with gear and large gear on top
    ''' Return a 48x48 Bitmap
    ''' </summary>
    Public Shared ReadOnly Property Gear48x48 As System.Drawing.Image
        Get
            If mGear48x48 Is Nothing Then
                mGear48x48 = My.Resources.Resources.gear_48x48
            End If

            Return mGear48x48
        End Get
    End Property

    ''' <summary>
    ''' Green check mark on document
    ''' Return a 48x48 Bitmap
    ''' </summary>
    Public Shared ReadOnly Property GearOk48x48 As System.Drawing.Image
        Get
            If mGearOk48x48 Is Nothing Then
                mGearOk48x48 = My.Resources.Resources.gear_ok_48x48
            End If

            Return mGearOk48x48
        End Get
    End Property

    ''' <summary>
    ''' Document with orange warning sign
    ''' Return a 48x48 Bitmap
    ''' </summary>
    Public Shared ReadOnly Property GearWarning48x48 As System.Drawing.Image
        Get
            If mGearWarning48x48 Is Nothing Then
                mGearWarning48x48 = My.Resources.Resources.gear_warning_48x48
            End If

            Return mGearWarning48x48
        End Get
    End Property

    ''' <summary>
    ''' Red Cross on document
    ''' Return a 48x48 Bitmap
    ''' </summary>
    Public Shared ReadOnly Property GearDelete48x48 As System.Drawing.Image
        Get
            If mGearDelete48x48 Is Nothing Then
                mGearDelete48x48 = My.Resources.Resources.gear_delete_48x48
            End If

            Return mGearDelete48x48
        End Get
    End Property

End Class
