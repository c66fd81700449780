' Stand-in for the Adobe Reader ActiveX viewer (AxAcroPDFLib.AxAcroPDF), a COM host program and
' renderer that this machine does not have. It renders nothing: it shows the path of the file
' that LoadFile last gave it, so that a preview can be seen to arrive.
Namespace AxAcroPDFLib

    Public Class AxAcroPDF
        Inherits System.Windows.Forms.Label
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState As System.Windows.Forms.AxHost.State

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub setPageMode(ByVal pageMode As String)
        End Sub

        Public Sub setLayoutMode(ByVal layoutMode As String)
        End Sub

        Public Sub LoadFile(ByVal fileName As String)
            Text = fileName
        End Sub

    End Class

End Namespace
