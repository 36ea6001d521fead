<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartupTests

    ''' <summary>
    ''' Shows the main form as the program does. Every message box that start-up raises is closed,
    ''' after onMessageBox has seen the form as it stood then, so that no modal box blocks the test.
    ''' </summary>
    Friend Shared Function ShowMain(Optional onMessageBox As Action(Of WindowsApplication1.frmMain) = Nothing) As WindowsApplication1.frmMain
        Dim main = WindowsApplication1.My.MyProject.Forms.frmMain
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If f.GetType().Name.Contains("MessageBox") Then
                                            onMessageBox?.Invoke(main)
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        main.Show()
        closer.Stop()
        Return main
    End Function

    <Fact>
    Sub MainWindowOpensWithDistributorBrandingAndVersion()
        Dim logo As Drawing.Image = Nothing, iconCorner = 0, version = ""
        Dim look = Sub(m As WindowsApplication1.frmMain)
                       If logo Is Nothing Then logo = m.pbLogo.Image : iconCorner = m.Icon.ToBitmap().GetPixel(0, 0).ToArgb() : version = m.lblVersion.Text
                   End Sub
        Dim main = ShowMain(look)
        look(main)
        main.Close()
        Dim app = GetType(WindowsApplication1.frmMain).Assembly
        Dim description = app.GetCustomAttributes(GetType(Reflection.AssemblyDescriptionAttribute), False)(0).Description
        Assert.Equal(description & " " & app.GetName().Version.ToString(), version)
        Assert.NotNull(logo)
        ' The distributor's icon is the white placeholder, not the form's default icon.
        Assert.Equal(Drawing.Color.White.ToArgb(), iconCorner)
    End Sub
End Class
