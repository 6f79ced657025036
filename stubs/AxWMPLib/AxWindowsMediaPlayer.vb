' Stand-in for AxWMPLib.AxWindowsMediaPlayer, the Windows Media Player ActiveX control that
' Form1's designer places, hidden, on the form. There is no COM here: this plain control keeps
' only what the designer sets (OcxState and ISupportInitialize) and plays nothing.
Namespace Global.AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState As System.Windows.Forms.AxHost.State

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
