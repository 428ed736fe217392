Namespace DB.BO
''' <summary>
''' Each business object is created on first access and the same instance is returned afterwards.
''' This means every caller of one factory shares it.
''' </summary>
Public Class BOFactory
    ''' <summary>
    ''' The Application given to the constructor; it is never reassigned, so every business object
    ''' this factory builds receives the same instance.
    ''' </summary>
    Private mApp As Application
    ''' <summary>
    ''' Nothing here means the object has not been built yet; the matching property getter fills it
    ''' on first read and keeps it for the life of the factory.
    ''' </summary>
    Private mOrder As Order = Nothing
    Private mSlaveDevice As SlaveDevice = Nothing
    Private mMarkerTemplate As MarkerTemplate = Nothing
    Private mCSVImport As CSVImport = Nothing
    Private mNotifyPopup As NotifyPopup = Nothing

    ''' <summary>
    ''' The app argument is stored without a check, so a Nothing value would only reach the business
    ''' objects when each is first built.
    ''' </summary>
    Sub New(ByVal app As Application)
        mApp = app
    End Sub

    Public ReadOnly Property App As Application
        Get
            Return mApp
        End Get
    End Property

    Public ReadOnly Property Order As Order
        Get
            If mOrder Is Nothing Then
                ' Built with the Application, not with this factory.
                mOrder = New Order(Me.App)
            End If

            Return mOrder
        End Get
    End Property

    ''' <summary>
    ''' SlaveDevice, MarkerTemplate, CSVImport and NotifyPopup follow the same check-build-cache
    ''' steps as Order, each from Me.App.
    ''' </summary>
    Public ReadOnly Property SlaveDevice As SlaveDevice
        Get
            If mSlaveDevice Is Nothing Then
                mSlaveDevice = New SlaveDevice(Me.App)
            End If

            Return mSlaveDevice
        End Get
    End Property


    Public ReadOnly Property MarkerTemplate As MarkerTemplate
        Get
            If mMarkerTemplate Is Nothing Then
                mMarkerTemplate = New MarkerTemplate(Me.App)
            End If

            Return mMarkerTemplate
        End Get
    End Property

    Public ReadOnly Property CSVImport As CSVImport
        Get
            If mCSVImport Is Nothing Then
                mCSVImport = New CSVImport(Me.App)
            End If

            Return mCSVImport
        End Get
    End Property

    Public ReadOnly Property NotifyPopup As NotifyPopup
        Get
            ' Once built, the popup object is never replaced, so its state persists across every
            ' read of this property.
            If mNotifyPopup Is Nothing Then
                mNotifyPopup = New NotifyPopup(Me.App)
            End If

            Return mNotifyPopup
        End Get
    End Property

End Class
End Namespace
