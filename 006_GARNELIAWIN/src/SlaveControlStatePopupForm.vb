' Small popup that lets the user pick a slave tier state (on, off or blink) from a gallery. The
' constructor maps the given state to a gallery value, checks that item, hides blink when
' unsupported and sizes the form to the visible items. A click maps the value back, stores it in
' SelectedState and raises SelectedStateChanged, and losing activation closes the form.
Imports DevExpress.XtraBars.Ribbon
Imports GARNELIA.WIN.Connector.DTO

Public Class SlaveControlStatePopupForm

    ''' <summary>
    ''' These strings must equal the gallery items' Value, since GetItemByValue and
    ''' GetTierStateFromValue both look items up by them.
    ''' </summary>
    Private Const VALUE_ON As String = "ON"
    Private Const VALUE_OFF As String = "OFF"
    Private Const VALUE_BLINK As String = "BLINK"

    Public Property SelectedState As SlaveTierState = SlaveTierState.Off
    Public Event SelectedStateChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New(ByVal state As SlaveTierState, ByVal haveBlinkState As Boolean)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        Dim stateValue As String
        Select Case state
            Case SlaveTierState.Off
                stateValue = VALUE_OFF
            Case SlaveTierState.On
                stateValue = VALUE_ON
            Case SlaveTierState.Blink
                stateValue = VALUE_BLINK
            Case Else
                ' An unknown state fails before any gallery item is touched.
                Throw New ArgumentException(Translate._NT("Invalid SlaveTierState"))
        End Select

        Dim blinkItem As GalleryItem
        blinkItem = Me.GalleryControl.Gallery.GetItemByValue(VALUE_BLINK)
        blinkItem.Visible = haveBlinkState

        Dim item As GalleryItem
        item = Me.GalleryControl.Gallery.GetItemByValue(stateValue)
        item.Checked = True

        Me.SelectedState = state

        Me.GalleryControl.Location = New Point(1, 1)
        ' Example: with an item height of 40 and blink shown, the gallery is 40*3+2 = 122 pixels
        ' high and the form 124.
        Dim numberOfItems As Integer: numberOfItems = If(haveBlinkState, 3, 2)
        Me.GalleryControl.Height = Me.GalleryControl.Gallery.ItemSize.Height * numberOfItems + 2
        ' The extra 2 pixels, together with the gallery at (1,1), leave a one-pixel margin for the
        ' border drawn in Paint.
        Me.Height = Me.GalleryControl.Height + 2
        Me.Width = Me.GalleryControl.Width + 2

        ' Only the caption changes; the value stays "OFF", so mapping clicks back to a state is
        ' unaffected.
        Me.GalleryControl.Gallery.GetItemByValue(VALUE_OFF).Caption = MainModule.gService.GetClientSetting(True).SlaveStateOffText
    End Sub

    Private Sub SlaveControlStatePopupForm_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawRectangle(Pens.LightGray, 0, 0, Width - 1, Height - 1)
    End Sub

    Protected Overrides Sub OnDeactivate(ByVal e As System.EventArgs)
        MyBase.OnDeactivate(e)
        ' Clicking anywhere outside the popup deactivates it and so dismisses it.
        Me.Close()
    End Sub

    Private Sub GalleryControlGallery_ItemClick(sender As Object, e As GalleryItemClickEventArgs) Handles GalleryControl.Gallery.ItemClick
        ' SelectedState is set before the event, so handlers read the new choice.
        Me.SelectedState = GetTierStateFromValue(e.Item.Value)
        RaiseEvent SelectedStateChanged(Me, EventArgs.Empty)
    End Sub

    Private Function GetTierStateFromValue(ByVal value As String) As SlaveTierState
        Select Case value
            Case VALUE_ON
                Return SlaveTierState.On
            Case VALUE_OFF
                Return SlaveTierState.Off
            Case VALUE_BLINK
                Return SlaveTierState.Blink
            Case Else
                Throw New ArgumentException(Translate._NT("Invalid string value for SlaveTierState"))
        End Select
    End Function

End Class
