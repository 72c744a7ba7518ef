' Stand-in for the PVS.MediaPlayer library (Windows Media Foundation player): the enumerations
' that the program uses. Nothing here plays media.

Namespace PVS.MediaPlayer

    ''' <summary>Why playback ended (EndedEventArgs.StopReason).</summary>
    Public Enum StopReason
        ''' <summary>The end of the media was reached.</summary>
        Finished
        ''' <summary>The stop time given to Play was reached.</summary>
        AutoStop
        ''' <summary>Stop was called.</summary>
        UserStop
        ''' <summary>Playback failed.</summary>
        [Error]
    End Enum

    ''' <summary>How the video is laid out in the display window (kept, not used for drawing).</summary>
    Public Enum DisplayMode
        ZoomAndCenter
    End Enum

    ''' <summary>What is made full screen. The stand-in makes the display window's form full screen in every mode.</summary>
    Public Enum FullScreenMode
        Parent
    End Enum

    ''' <summary>What a position slider covers: the whole media (Track) or the start-to-stop section (Progress).</summary>
    Public Enum PositionSliderMode
        Track
        Progress
    End Enum

    ''' <summary>Layout of a display clone (kept, not used for drawing).</summary>
    Public Enum CloneLayout
        Zoom
    End Enum

    ''' <summary>Quality of a display clone (kept, not used for drawing).</summary>
    Public Enum CloneQuality
        Auto
    End Enum

End Namespace
