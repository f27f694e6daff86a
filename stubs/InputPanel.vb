' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the soft keyboard panel of a Windows Mobile
' device, which can't be had off the device. It shows no keyboard: the form only creates it.
Namespace Global.Microsoft.WindowsCE.Forms
    Public Class InputPanel
        Inherits System.ComponentModel.Component
    End Class
End Namespace
