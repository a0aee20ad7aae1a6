Partial Class Principal
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' This bar is Private, unlike the other fields, which are Friend. Only this class can reach
    ''' it, while the others are open to the whole assembly.
    ''' </summary>
    Private WithEvents bar1 As DevComponents.DotNetBar.Bar

End Class
