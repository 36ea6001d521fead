<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests run one at a time, as the assembly attribute sets, because they share TestSupport's forms,
''' settings and dialog timer; Dispose closes all forms after each test.
''' </summary>
Public Class StartupTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Sub MainWindowOpensWithDistributorBrandingAndVersion()
        Dim main = StartMain()
        Dim app = GetType(WindowsApplication1.frmMain).Assembly
        Dim description = app.GetCustomAttributes(GetType(Reflection.AssemblyDescriptionAttribute), False)(0).Description
        Assert.Equal(description & " " & app.GetName().Version.ToString(), main.lblVersion.Text)
        Assert.NotNull(main.pbLogo.Image)
        ' The distributor's icon is the white placeholder, not the form's default icon.
        Assert.Equal(Drawing.Color.White.ToArgb(), main.Icon.ToBitmap().GetPixel(0, 0).ToArgb())
    End Sub
End Class
