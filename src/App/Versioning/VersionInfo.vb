' Defines two version strings as compile-time constants visible only within this assembly.
Namespace App.Versioning

    Friend Class VersionInfo
        Friend Const ReleaseVersion As String = "6.9.3.0"
        Friend Const LegacyVersion As String = "6.2.0"
    End Class


End Namespace
