''' <summary>
''' The progress window: mcntFPintPbar(0) is the bar's maximum and mcntFPintPbar(1) its current value.
''' </summary>
Public Class cntFP
    Inherits Form

    Public mcntFPintPbar(1) As Integer
    Friend pbrFP As New ProgressBar With {.Dock = DockStyle.Fill}

    Public Sub New()
        Me.Text = "印刷中"
        Me.ClientSize = New Size(300, 30)
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Controls.Add(pbrFP)
    End Sub

    ''' <summary>Shows the window with its bar at mcntFPintPbar(1) of mcntFPintPbar(0) and repaints it.</summary>
    Public Sub cntsubFP_Disp(ByVal intMode As Integer)
        pbrFP.Maximum = mcntFPintPbar(0)
        pbrFP.Value = mcntFPintPbar(1)
        If Not Me.Visible Then Me.Show()
        Me.Refresh()
    End Sub
End Class
