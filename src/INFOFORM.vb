Public Class INFOFORM

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The button only closes the form; no DialogResult is set here.
    ''' </summary>
    Private Sub MYBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MYBUTTON.Click
        Me.Close()
    End Sub
End Class
