''' <summary>
''' Tests document processing: manual processing, the folder monitor timer and the queue count. In
''' bundle mode the two bundle programs are copied into the working folder. bundle_site builds such
''' a site with one profile and runs the steps behind the licence check, leaving the id in site_id
''' for the test. The tests read the programs' runs back from bundle.log to check their arguments.
''' </summary>
Public Class ProcessTests

    Private site_id As String

    Private Sub bundle_site()
        ' bundle_mode must come before behind_licence, which adds the process tab only when
        ' all_exe_in_one_folder finds the programs.
        bundle_mode()
        on_form(Sub()
                    site_id = new_site()
                    write_profiles({"Taxes", new_folder("taxes"), ""})
                    behind_licence()
                End Sub)
    End Sub

    <Fact>
    Public Sub manual_processing_writes_the_configurations_and_runs_the_bundle_programs()
        new_test()
        bundle_site()
        on_form(Sub()
                    ' An active account row lets manual processing go ahead. Without it, the next
                    ' test gets the setup-in-progress message.
                    run_sql("insert into mdp_ftp (site_id, account_type, active) values ('" & site_id & "', 'BOX', 'Y')")
                    click(form.b_process_manual_2)
                    ' Processing records the program folder as the site's FSC profile folder and
                    ' one FSC document folder.
                    Assert.Equal(1, count("mdp_client_folder where site_id = '" & site_id & "' and client_application = 'FSC' and folder_type = 'PROFILE' and folder = '" & Application.StartupPath & "'"))
                    Assert.Equal(1, count("mdp_client_folder where site_id = '" & site_id & "' and client_application = 'FSC' and folder_type = 'DOCUMENT'"))
                    Assert.Equal("0", form.i_queue.Text)
                End Sub)
        For Each config As String In {"MDPFSCconfig.xml", "MDPDSconfig.xml"}
            Dim account As XmlNode = load_xml(Path.Combine(Application.StartupPath, config)).SelectSingleNode("/Configuration/Account")
            Assert.Equal(site_id, account("Site_ID").InnerText)
            Assert.Equal("secret", decrypt(account("User_Password").InnerText))
        Next
        Dim runs As String() = File.ReadAllLines(Path.Combine(work_folder, "bundle.log"))
        ' Each line names its program before the first comma, and the two programs run in this
        ' order.
        Assert.Equal({"FSCollector", "DShuttle"}, runs.Select(Function(run) run.Split(","c)(0)))
        Assert.All(runs, Sub(run) Assert.EndsWith(", /S=" & site_id & ", /I=process, /SRC=FSCA", run))
        ' The text after /SC=, up to the next comma, is the email and password joined by |,
        ' encrypted.
        Assert.Equal("user@example.com|secret", decrypt(runs(0).Split({"/SC="}, StringSplitOptions.None)(1).Split(","c)(0)))
    End Sub

    <Fact>
    Public Sub manual_processing_without_an_active_account_says_the_setup_is_not_complete()
        new_test()
        bundle_site()
        on_form(Sub() click(form.b_process_manual_2))
        Assert.Equal({"Setup Is Still In Progress: You account setup is not complete for site id = '" & site_id & "'.  You will receive an email when the setup process is complete."}, messages)
        ' No program runs while setup is incomplete, so bundle.log is never created.
        Assert.False(File.Exists(Path.Combine(work_folder, "bundle.log")))
    End Sub

    <Fact>
    Public Sub the_folder_monitor_ticks_process_documents_until_it_is_turned_off()
        new_test()
        on_form(Sub()
                    ' No bundle mode here, so the programs are missing when the monitor ticks.
                    new_site()
                    write_profiles({"Taxes", new_folder("taxes"), ""})
                    behind_licence()
                    click(form.b_folder_monitor_on_2)
                    Assert.True(form.t_folder_monitor.Enabled)
                End Sub)
        ' The tick ends by setting the interval chosen in i_monitor_interval.
        For wait As Integer = 1 To 100
            ' Waits up to 100 times 100 ms, about 10 seconds, for the tick to set 15 minutes: 15 ×
            ' 60000 = 900000 ms.
            If form.t_folder_monitor.Interval = 15 * 60000 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(15 * 60000, form.t_folder_monitor.Interval)
        Assert.StartsWith("Missing Software: The required software (FSCollector.exe and/or DShuttle.exe)", messages.First())
        on_form(Sub()
                    click(form.b_folder_monitor_off_2)
                    Assert.False(form.t_folder_monitor.Enabled)
                    click(form.b_folder_monitor_on_2)
                    ' Reselecting a site, through -1 and then 0, must switch the monitor off again
                    ' after it was turned on.
                    form.i_site_id.SelectedIndex = -1
                    form.i_site_id.SelectedIndex = 0
                    Assert.False(form.t_folder_monitor.Enabled)
                End Sub)
    End Sub

    <Fact>
    Public Sub the_queue_count_runs_and_under_mono_counts_no_file()
        new_test()
        Dim upload As String = new_folder("taxes")
        File.WriteAllText(Path.Combine(upload, "waiting.pdf"), "waiting")
        on_form(Sub()
                    new_site()
                    write_profiles({"Taxes", upload, ""})
                    behind_licence()
                    form.i_queue.Text = ""
                    click(form.b_refresh_count)
                    ' The count still gives 0 while waiting.pdf sits in the upload folder.
                    Assert.Equal("0", form.i_queue.Text)
                End Sub)
    End Sub

End Class
