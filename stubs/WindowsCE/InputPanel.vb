' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the Pocket PC soft keyboard of the .NET
' Compact Framework, which does not exist off the device. AccuracySettings only declares a field
' of this type, so the type is all there is.
Namespace Global.Microsoft.WindowsCE.Forms
    Public Class InputPanel
    End Class
End Namespace
