' Holds the fields that describe a WAV recording format, with Pcm as the only format tag offered.
Option Strict Off
Option Explicit On


Friend Class clsWavRecordingFormat

  Friend Enum menuFormatTag
    Pcm = 1
  End Enum

  Friend meintFormatTag As menuFormatTag
  Friend mintSamplesPerSecond As Integer
  Friend mshoBitsPerSample As Short
  Friend mshoChannels As Short
  Friend mshoBlockAlign As Short
  Friend mintAverageBytesPerSecond As Integer

End Class
