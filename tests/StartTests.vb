Public Class StartTests

    <Fact>
    Public Sub start_shows_only_the_login_tab_and_creates_the_configuration()
        new_test()
        on_form(Sub()
                    Assert.Equal(1, form.o_tabs.TabPages.Count)
                    Assert.Same(form.o_tabs_login, form.o_tabs.TabPages(0))
                    Assert.True(File.Exists(Path.Combine(Application.StartupPath, "MDPFSCAconfig.xml")))
                    Assert.Equal(2, form.Menu.MenuItems.Count)
                End Sub)
    End Sub

End Class
