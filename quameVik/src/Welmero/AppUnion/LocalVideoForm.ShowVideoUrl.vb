' Shows a video URL by storing it and refreshing the view on the form's UI thread.
Namespace Welmero.AppUnion
Partial Class LocalVideoForm
    Inherits Components.tbBaseGuiForm

    Private Sub ShowVideoUrl(ByVal url As String)
        If Me.InvokeRequired Then
            Dim d As New ShowVideoUrlHandler(AddressOf ShowVideoUrl)
            ' Invoke blocks the calling thread until the UI thread has run this method again.
            Me.Invoke(d, New Object() {url})
        Else
            Call SetVideoUrl(url)
            Call UpdateVideoView()
        End If
    End Sub

End Class
End Namespace
