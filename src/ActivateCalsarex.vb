Public Class ActivateCalsarex

    ''' <summary>
    ''' Controls exist only after InitializeComponent, so code using them must follow it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
