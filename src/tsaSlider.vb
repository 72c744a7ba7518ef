''' <summary>
''' The track bar that the player's sliders drive (Main.tsProgreso, Preview.tsVideo and tsVolume).
''' </summary>
Public Class tsaSlider
    Inherits TrackBar

    Public Sub New()
        TickStyle = TickStyle.None
    End Sub

End Class
