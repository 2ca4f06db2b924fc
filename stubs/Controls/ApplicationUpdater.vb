' Stand-in for the Microsoft.ApplicationBlocks.ApplicationUpdater block, which no package registry
' serves. P3Mdi only declares an ApplicationUpdateManager field (_updater) and calls nothing on it,
' so the stand-in has no members: it never finds or downloads an update.
Namespace Microsoft.ApplicationBlocks.ApplicationUpdater
    Public Class ApplicationUpdateManager
    End Class
End Namespace
