''' <summary>
''' Starts a fresh frmMainPage with no configuration file and checks that only the login tab shows,
''' that the configuration is created, and that the menu holds only File and Help.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub start_shows_only_the_login_tab_and_creates_the_configuration()
        new_test()
        on_form(Sub()
                    ' Deleting the file first shows that starting the form creates it.
                    File.Delete(config_file)
                    Using started As New frmMainPage
                        started.Show()
                        Assert.Equal({started.o_tabs_login}, started.o_tabs.TabPages.Cast(Of TabPage))
                        Assert.NotNull(load_xml(config_file).SelectSingleNode("/Configuration"))
                        Assert.Equal({"&File", "&Help"}, started.Menu.MenuItems.Cast(Of MenuItem).Select(Function(item) item.Text))
                        started.Close()
                    End Using
                End Sub)
    End Sub

End Class
