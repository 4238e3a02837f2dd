Imports System.Reflection

''' <summary>
''' Starts the library as a game does: New FullScreenGDI, whose information dialog is closed by its
''' "Oky" button, then ShowForms. Input goes through the form's own event methods.
''' </summary>
Public MustInherit Class Spiel
    Implements IDisposable

    Protected GDI As FullScreenGDI
    Protected DialogGesehen As Boolean

    Protected Sub New()
        Dim Uhr As New Timer With {.Interval = 50}
        AddHandler Uhr.Tick, Sub()
                                 Dim Info As Form = Application.OpenForms("INFOFORM")
                                 If Info Is Nothing Then Return
                                 Uhr.Stop()
                                 DialogGesehen = Info.Visible
                                 CType(Info.Controls.Find("MYBUTTON", True)(0), Button).PerformClick()
                             End Sub
        Uhr.Start()
        GDI = New FullScreenGDI
        Uhr.Dispose()
        GDI.ShowForms()
    End Sub

    Protected Sub Raise(ByVal Methode As String, ByVal Args As EventArgs)
        GetType(Form).GetMethod(Methode, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(GDI.GetForms, New Object() {Args})
    End Sub

    Protected Shared Sub AssertFarbe(ByVal Erwartet As Color, ByVal Ist As Color)
        Assert.Equal(Erwartet.ToArgb, Ist.ToArgb)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If GDI.GetForms Is Nothing Then Return
        If Not GDI.GetIsClose Then GDI.CloseForms()
        GDI.UnloadForms()
    End Sub

End Class
