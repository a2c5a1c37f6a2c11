' Stand-in for hssNET, the sound library of the Windows Mobile device. It holds only the members
' that frmSuDoku calls. There is no sound device here, so playSound plays nothing; Sound.load
' reads the file as the device library would, so a missing file fails in the same way.
Namespace hssNET

    Public Class Speaker
        Private uint_volume As UInteger

        Public Sub open(ByVal uint_loops As UInteger, ByVal uint_freq As UInteger, ByVal flgStereo As Boolean, ByVal uint_numberOfChannels As UInteger, ByVal uint_defaultVolume As UInteger)
            uint_volume = uint_defaultVolume
        End Sub

        Public Sub playSound(ByVal sfx As Sound)
        End Sub

        Public Sub volumeSounds(ByVal uint_newVolume As UInteger)
            uint_volume = uint_newVolume
        End Sub
    End Class

    Public Class Sound
        Private bytData As Byte()

        Public Sub load(ByVal strPath As String, ByVal uint_numberOfBuffers As UInteger)
            bytData = System.IO.File.ReadAllBytes(strPath)
        End Sub
    End Class

    Public Class Channel
    End Class

    Public Class Music
    End Class

End Namespace
