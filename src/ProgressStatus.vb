''' <summary>
''' A status bar hosting a single ProgressBar drawn over one owner-drawn panel.
''' </summary>
Public Class ProgressStatus
    Inherits StatusBar

    Public progressBar As New ProgressBar
    Private _progressBar As Int32 = -1

    Public Sub New()
        ' Make sure that the progress bar is
        ' invisible when nothing is loading
        progressBar.Hide()

        ' Add a progress bar to the StatusBar
        Me.Controls.Add(progressBar)
    End Sub

    Public Property setProgressBar() As Int32
        Get
            Return Me._progressBar
        End Get

        Set(ByVal Value As Int32)
            ' Respond to property construct
            ' Can be extended to multiple progress bars easily
            Me._progressBar = Value
            ' Only owner-drawn panels raise DrawItem, which is what positions the bar. The index
            ' must already exist in Panels, otherwise the indexer throws.
            Me.Panels(Me._progressBar).Style = StatusBarPanelStyle.OwnerDraw

        End Set
    End Property

    Private Sub Reposition(ByVal sender As Object, _
                             ByVal sbdevent As StatusBarDrawItemEventArgs) _
                             Handles Me.DrawItem

        ' Basically, whenever the item is drawn on the
        ' status bar, just resize and reposition the
        ' progress bar on the item to match
        progressBar.Location = New Point(sbdevent.Bounds.X, _
                sbdevent.Bounds.Y)
        ' The bar is shown on the first draw and never hidden again here.
        progressBar.Size = New Size(sbdevent.Bounds.Width, _
                sbdevent.Bounds.Height)

        ' Make sure the item shows up
        progressBar.Show()
    End Sub
End Class
