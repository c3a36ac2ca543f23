Imports System.Xml

''' <summary>The jobs of the main window, driven as a user does.</summary>
Public Class JobTests
    Inherits ProgramTest

    ''' <summary>
    ''' The account is stored with password "123" before the window opens, so the test expects the
    ''' window to check it at startup. It expects a success message in both the label and the status
    ''' log, Start enabled and Stop disabled. It also expects config.xml to hold the account name.
    ''' </summary>
    <Fact>
    Public Sub Start_checks_the_stored_account_and_saves_it_encrypted()
        SaveAccount(AccountPassword)
        Dim form As frmPreference = OpenMainWindow()
        Assert.Equal({"Général", "Vos sources de données", "Historisation", "A propos ..."}, form.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray())
        Assert.True(form.btnStart.Enabled)
        Assert.False(form.btnStop.Enabled)
        Assert.Equal("IxraZo", form.Text)
        Assert.Equal("Profil vérifié avec succès!", form.lblAccountStatus.Text)
        Assert.Contains("Profil vérifié avec succès!", form.txtStatus.Text)
        Dim stored As String = File.ReadAllText("config.xml")
        Assert.Contains(Account, stored)
        ' This rules out only the password written as a plain attribute value. Any other stored
        ' form passes.
        Assert.DoesNotContain("AccountPassword=""123""", stored)

        ' Typing a wrong password and clicking verify must flip the label to the invalid message.
        ' The test therefore expects the check to use the text in the box rather than the stored
        ' value.
        form.txtPassword.Text = "faux"
        form.btnVerifyAccount.PerformClick()
        Assert.Equal("Profil invalide!", form.lblAccountStatus.Text)
    End Sub

    <Fact>
    Public Sub Licence_link_opens_the_read_only_licence()
        Dim form As frmPreference = OpenMainWindow()
        Dim shown As String = Nothing
        ' The handler is queued before the link is triggered so that its timer is already ticking
        ' while the licence dialog is open. It copies the text and closes the dialog so that
        ' control comes back to this method.
        OnDialog(Of frmLicence)(Sub(d)
                                    Assert.True(d.txtLicence.ReadOnly)
                                    shown = d.txtLicence.Text
                                    d.btnClose.PerformClick()
                                End Sub)
        ' LinkLabel has no public way to simulate a click. The protected OnLinkClicked is
        ' therefore invoked through reflection, with the label's first link as the event argument.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.LinkLabel3, {New LinkLabelLinkClickedEventArgs(form.LinkLabel3.Links(0))})
        ' Assertions inside dialog actions are caught in the timer handler and stored. This call
        ' rethrows them, so a failure inside the dialog still fails the test.
        CheckDialogs()
        Assert.Contains("licence", shown)
    End Sub

    <Fact>
    Public Sub Add_a_SQL_Server_and_an_Excel_source()
        Dim form As frmPreference = OpenMainWindow()
        ' The add button sits on the sources tab, so that tab is selected first.
        ShowSources(form)
        ' Each dialog handler is queued just before the click that opens its dialog. Each timer
        ' stops after acting, so the second handler cannot act on the first dialog.
        OnDialog(Of frmSQL)(Sub(d)
                                d.txtName.Text = "Ventes"
                                d.cbServerType.SelectedIndex = 0
                                d.txtServer.Text = SqlServer
                                d.txtDatabase.Text = "sample"
                                d.txtUserName.Text = "extracteur"
                                d.txtPassword.Text = "Secret123"
                                d.txtStatement1.Text = "SELECT * FROM Ventes"
                                d.txtStatement2.Text = "SELECT * FROM Clients"
                                d.btnOk.PerformClick()
                            End Sub)
        form.btnAdd.PerformClick()
        OnDialog(Of frmSQL)(Sub(d)
                                d.txtName.Text = "Inventaire"
                                ' Index 1 picks the Excel file type, and only the Excel fields are
                                ' filled. The grid must then show "Fichier Excel" as its
                                ' connector.
                                d.cbServerType.SelectedIndex = 1
                                d.txtExcelFilename.Text = "/tmp/inventaire.xlsx"
                                d.txtExcelType.Text = "Excel 12.0 Xml"
                                d.txtStatement1.Text = "SELECT * FROM [Feuil1$]"
                                d.btnOk.PerformClick()
                            End Sub)
        form.btnAdd.PerformClick()
        CheckDialogs()

        Dim rows = form.dgExtractionList.Rows.Cast(Of DataGridViewRow).ToList()
        Assert.Equal(2, rows.Count)
        ' Each row is flattened to "Name|Connector|Enabled" so that both rows are compared in
        ' order with one assertion.
        Assert.Equal({"Ventes|SQL Server|Activé", "Inventaire|Fichier Excel|Activé"}, rows.Select(Function(r) r.Cells("Name").Value & "|" & r.Cells("Connector").Value & "|" & r.Cells("Enabled").Value).ToArray())
        ' A new enabled source must get a planned time, never the "Non planifier" text.
        Assert.All(rows, Sub(r) Assert.NotEqual("Non planifier", r.Cells("Extraction_in").Value))

        Dim doc As New XmlDocument
        doc.Load("config.xml")
        ' Sources are SQL elements under Service/Extraction, expected in the order they were
        ' added.
        Dim sources As XmlNodeList = doc.SelectNodes("//Service/Extraction/SQL")
        Assert.Equal(2, sources.Count)
        Assert.NotEqual("Secret123", sources(0).Attributes("Password").Value)
        ' The stored password differs from the typed one but decrypts back to it through
        ' clsEncDec.
        Assert.Equal("Secret123", clsEncDec.Decrypt(sources(0).Attributes("Password").Value))
        ' Statements are child elements keyed by an Id attribute. Id 2 must hold the text of the
        ' second statement box.
        Assert.Equal("SELECT * FROM Clients", sources(0).SelectSingleNode("Statement[@Id=2]").InnerText)
        Assert.Equal("/tmp/inventaire.xlsx", sources(1).Attributes("ExcelFilename").Value)
        Assert.Equal("Excel 12.0 Xml", sources(1).Attributes("ExcelType").Value)
    End Sub

    <Fact>
    Public Sub Schedule_set_from_the_dialog_is_kept_after_OK()
        Dim form As frmPreference = OpenMainWindow()
        ShowSources(form)
        ' The time is two minutes ahead, so the daily run at that time is still due today.
        Dim at As Date = Now.AddMinutes(2)
        OnDialog(Of frmSQL)(Sub(d)
                                d.txtName.Text = "Quotidien"
                                d.txtStatement1.Text = "SELECT * FROM Ventes"
                                ' The schedule handler is queued inside the frmSQL action because
                                ' the schedule dialog only opens from btnSchedule in that dialog.
                                OnDialog(Of frmSchedule)(Sub(s)
                                                             ' Picking one-time must hide the daily panel. The
                                                             ' test then switches back to daily and sets a single
                                                             ' run at the chosen time.
                                                             s.rbOneTime.Checked = True
                                                             Assert.False(s.pnlDaily.Visible)
                                                             s.rbDaily.Checked = True
                                                             s.rbOccurOnce.Checked = True
                                                             s.dtOccurOnce.Value = at
                                                             s.btnOk.PerformClick()
                                                         End Sub)
                                d.btnSchedule.PerformClick()
                                ' After the schedule dialog closes, its summary text must appear
                                ' in the source dialog.
                                Assert.StartsWith("Se déclenche à chaque 1 jour(s)  à", d.txtSchedule.Text)
                                d.btnOk.PerformClick()
                            End Sub)
        form.btnAdd.PerformClick()
        CheckDialogs()

        Dim record As Guid = New Guid(form.dgExtractionList.Rows(0).Cells("Id").Value.ToString)
        ' Sub-second ticks are dropped to match the whole-second time the grid shows. For example,
        ' 10:02:07.4567890 becomes 10:02:07, because the remainder of Ticks divided by
        ' TicksPerSecond is subtracted.
        Dim expected As Date = at.AddTicks(-(at.Ticks Mod TimeSpan.TicksPerSecond))
        Assert.Equal(Format(expected, "MMMM dd, yyyy - dddd HH:mm:ss"), Row(form, record).Cells("Extraction_in").Value)
        Dim summary As String = Nothing
        ' The test expects Button1, clicked with the row selected, to reopen frmSQL on that
        ' record. The action reads the summary and then cancels.
        OnDialog(Of frmSQL)(Sub(d)
                                summary = d.txtSchedule.Text
                                Assert.Equal("Quotidien", d.txtName.Text)
                                d.btnCancel.PerformClick()
                            End Sub)
        SelectRow(form, record)
        form.Button1.PerformClick()
        CheckDialogs()
        ' The summary is captured inside the dialog and asserted here, after CheckDialogs, so a
        ' failure reports on the test itself.
        Assert.StartsWith("Se déclenche à chaque 1 jour(s)  à", summary)
    End Sub

    <Fact>
    Public Sub Editing_keeps_today_time_and_a_disabled_source_is_not_planned()
        Dim source As clsXMLParameters = SaveSource("Ventes", "Secret123", "SELECT * FROM Ventes")
        Dim at As Date = Now.AddMinutes(2)
        ' Assigning RecordID makes the object read that record's stored values, as the read-back
        ' in RuleTests shows. The source is re-read before its schedule fields are changed and
        ' saved again.
        source.RecordID = source.RecordID
        source.OccurOnceEvery = DailyFrequencyType.Occur_Once
        source.OccurOnce = at
        source.SaveParameter()
        Dim form As frmPreference = OpenMainWindow()
        ' The grid text for the planned time is computed once. It is checked both before and after
        ' the edit.
        Dim planned As String = Format(at.AddTicks(-(at.Ticks Mod TimeSpan.TicksPerSecond)), "MMMM dd, yyyy - dddd HH:mm:ss")
        Assert.Equal(planned, Row(form, source.RecordID).Cells("Extraction_in").Value)

        OnDialog(Of frmSQL)(Sub(d)
                                d.txtName.Text = "Ventes du jour"
                                d.txtStatement1.Text = "SELECT Produit FROM Ventes"
                                d.btnOk.PerformClick()
                            End Sub)
        SelectRow(form, source.RecordID)
        form.Button1.PerformClick()
        CheckDialogs()
        Assert.Equal("Ventes du jour", Row(form, source.RecordID).Cells("Name").Value)
        ' Changing only the name and the statement must leave the planned time exactly as it was.
        Assert.Equal(planned, Row(form, source.RecordID).Cells("Extraction_in").Value)

        OnDialog(Of frmSQL)(Sub(d)
                                Assert.Equal("SELECT Produit FROM Ventes", d.txtStatement1.Text)
                                ' On reopening, the dialog must show the edited statement and the
                                ' decrypted password.
                                Assert.Equal("Secret123", d.txtPassword.Text)
                                ' Unchecking Enabled must show "Désactivé" and drop the plan to
                                ' "Non planifier".
                                d.chkEnabled.Checked = False
                                d.btnOk.PerformClick()
                            End Sub)
        SelectRow(form, source.RecordID)
        form.Button1.PerformClick()
        CheckDialogs()
        Assert.Equal("Désactivé", Row(form, source.RecordID).Cells("Enabled").Value)
        Assert.Equal("Non planifier", Row(form, source.RecordID).Cells("Extraction_in").Value)
    End Sub

    <Fact>
    Public Sub Cancel_leaves_config_and_grid_as_they_were()
        Dim source As clsXMLParameters = SaveSource("Ventes", "Secret123", "SELECT * FROM Ventes")
        Dim form As frmPreference = OpenMainWindow()
        ' The snapshot is taken after the window opens, so only changes made by the cancelled
        ' dialogs count.
        Dim before As String = File.ReadAllText("config.xml")
        ' First an edit with a schedule change is cancelled, then an add with a schedule is
        ' cancelled. Neither may touch the file or the grid.
        OnDialog(Of frmSQL)(Sub(d)
                                d.txtName.Text = "Changé"
                                OnDialog(Of frmSchedule)(Sub(s)
                                                             s.rbOneTime.Checked = True
                                                             s.btnOk.PerformClick()
                                                         End Sub)
                                d.btnSchedule.PerformClick()
                                d.btnCancel.PerformClick()
                            End Sub)
        SelectRow(form, source.RecordID)
        form.Button1.PerformClick()
        OnDialog(Of frmSQL)(Sub(d)
                                d.txtName.Text = "Nouveau"
                                OnDialog(Of frmSchedule)(Sub(s) s.btnOk.PerformClick())
                                d.btnSchedule.PerformClick()
                                d.btnCancel.PerformClick()
                            End Sub)
        form.btnAdd.PerformClick()
        CheckDialogs()
        Assert.Equal(before, File.ReadAllText("config.xml"))
        Assert.Equal(1, form.dgExtractionList.Rows.Count)
        Assert.Equal("Ventes", Row(form, source.RecordID).Cells("Name").Value)
    End Sub

    <Fact>
    Public Sub Started_service_sends_each_statement_and_logs_errors()
        SaveAccount(AccountPassword)
        ' "Ventes" has statements 1 and 3 with an empty statement 2, "Erreurs" fails on statement
        ' 1 but not on statement 2, and "Refus" has a wrong password.
        Dim good As clsXMLParameters = SaveSource("Ventes", "Secret123", "SELECT Produit, Quantite FROM Ventes", "", "SELECT Nom FROM Clients")
        Dim faulty As clsXMLParameters = SaveSource("Erreurs", "Secret123", "SELECT * FROM Inconnue", "SELECT Ville FROM Clients")
        Dim refused As clsXMLParameters = SaveSource("Refus", "mauvais", "SELECT * FROM Ventes")
        Dim form As frmPreference = OpenMainWindow()
        form.btnStart.PerformClick()
        ' RunUntil pumps window messages so that the main window's timer can run. It waits up to
        ' 30 seconds for files from both good sources and a status line naming "Refus". On
        ' timeout, the status text becomes the failure message.
        Assert.True(RunUntil(Function() ReceivedFor(good.RecordID).Length >= 2 And ReceivedFor(faulty.RecordID).Length >= 1 And form.txtStatus.Text.Contains("Refus"), 30), form.txtStatus.Text)
        form.btnStop.PerformClick()

        ' Each received file is loaded as XML. Its root element carries the name and statementId
        ' attributes.
        Dim sent = ReceivedFor(good.RecordID).Select(Function(f)
                                                          Dim d As New XmlDocument
                                                          d.Load(f)
                                                          Return d.DocumentElement
                                                      End Function).ToList()
        Dim first = sent.First(Function(e) e.GetAttribute("statementId") = "1")
        Assert.Equal("Ventes", first.GetAttribute("name"))
        Assert.Equal({"Chaise", "Table", "Lampe"}, SentValues(good.RecordID, 1, "/Data/Row/Produit"))
        ' The statement 3 file must hold the Clients rows, which appear in the root's inner text
        ' as markup.
        Assert.Contains(sent, Function(e) e.GetAttribute("statementId") = "3" And e.InnerText.Contains("<Nom>Gagnon</Nom>"))
        ' No file may be sent for the empty statement 2.
        Assert.DoesNotContain(sent, Function(e) e.GetAttribute("statementId") = "2")
        Assert.DoesNotContain("Jeux de données Ventes", form.txtStatus.Text)
        Assert.Contains("Jeux de données Erreurs transmis avec succès.", form.txtStatus.Text)

        ' The failing statement is reported by number, together with the database's own error
        ' message.
        Assert.Contains("Erreur d'exécution de Erreurs. Requête SQL(1)", form.txtStatus.Text)
        Assert.Contains("no such table: Inconnue", form.txtStatus.Text)
        ' Received file names carry "_statementId_". Every file for "Erreurs" containing "_2_"
        ' means that statement 2 still ran after statement 1 failed.
        Assert.True(ReceivedFor(faulty.RecordID).All(Function(f) f.Contains("_2_")))
        Assert.Contains("Login failed for user 'extracteur'", form.txtStatus.Text)
        ' A source whose login fails must send nothing.
        Assert.Empty(ReceivedFor(refused.RecordID))
    End Sub

    <Fact>
    Public Sub Started_service_sends_the_rows_of_an_Excel_source()
        SaveAccount(AccountPassword)
        ' The workbook is read from the folder found by Services.Root. The second source points
        ' into the test work folder at a file that is never created.
        Dim workbook As clsXMLParameters = SaveExcel("Inventaire", Path.Combine(Services.Root, "stubs", "OleDb", "sample.xlsx"), "SELECT Article, Quantite FROM [Feuil1$] WHERE Categorie = 'Mobilier'", "SELECT * FROM [Feuil2$]")
        Dim missing As clsXMLParameters = SaveExcel("Absent", Path.Combine(Services.Work, "absent.xlsx"), "SELECT * FROM [Feuil1$]")
        Dim form As frmPreference = OpenMainWindow()
        form.btnStart.PerformClick()
        ' The test first waits for two files from the workbook and a status line naming the
        ' missing source.
        Assert.True(RunUntil(Function() ReceivedFor(workbook.RecordID).Length >= 2 And form.txtStatus.Text.Contains("Absent"), 30), form.txtStatus.Text)
        ' Two more files within ten seconds show that the service keeps running after the failing
        ' source.
        Assert.True(RunUntil(Function() ReceivedFor(workbook.RecordID).Length >= 4, 10), "Le service ne continue pas.")
        form.btnStop.PerformClick()

        Assert.Equal({"Chaise", "Table"}, SentValues(workbook.RecordID, 1, "/Data/Row/Article"))
        Assert.Equal({"12", "4"}, SentValues(workbook.RecordID, 1, "/Data/Row/Quantite"))
        ' Statement 2 reads the second sheet, whose rows must also be sent.
        Assert.Equal({"Bois du Nord", "Lumina"}, SentValues(workbook.RecordID, 2, "/Data/Row/Fournisseur"))
        Assert.Contains("Erreur d'exécution de Absent. Requête SQL(1)", form.txtStatus.Text)
        Assert.Contains("absent.xlsx", form.txtStatus.Text)
        Assert.Empty(ReceivedFor(missing.RecordID))
    End Sub

    ''' <summary>
    ''' A SQL source is written with an empty password, re-read, switched to the Excel file type and
    ''' path, and saved again.
    ''' </summary>
    Private Function SaveExcel(ByVal name As String, ByVal workbook As String, ByVal ParamArray statements() As String) As clsXMLParameters
        Dim source As clsXMLParameters = SaveSource(name, "", statements)
        source.RecordID = source.RecordID
        ' The enum value is stored as the text of its number. RuleTests reads back "0" for the SQL
        ' type in the same way.
        source.ServerType = CStr(ServerTypeToConnect.Fichier_Excel)
        source.ExcelFullPathFilename = workbook
        source.ExcelType = "Excel 12.0 Xml"
        source.SaveParameter()
        Return source
    End Function

    ''' <summary>The texts at path in the Data XML of the first file sent for one statement of a record.</summary>
    Private Function SentValues(ByVal record As Guid, ByVal statementId As Integer, ByVal path As String) As String()
        Dim received As New XmlDocument
        ' The file name must start with "<guid>_<statementId>_". For statement 1 the prefix ends
        ' in "_1_", so a name with "_10_" would not match.
        received.Load(ReceivedFor(record).First(Function(f) IO.Path.GetFileName(f).StartsWith(record.ToString & "_" & statementId & "_")))
        Dim data As New XmlDocument
        ' The root's inner text is itself an XML document, so it is parsed a second time before
        ' the path is queried.
        data.LoadXml(received.DocumentElement.InnerText)
        Return data.SelectNodes(path).Cast(Of XmlNode).Select(Function(n) n.InnerText).ToArray()
    End Function

    <Fact>
    Public Sub One_time_and_weekly_sources_run_at_their_times()
        SaveAccount(AccountPassword)
        Dim once As clsXMLParameters = SaveSource("Une fois", "Secret123", "SELECT * FROM Clients")
        once.RecordID = once.RecordID
        once.TimerType = ScheduleType.OneTime
        ' The one-time source is due eight seconds after it is saved.
        once.StartDate = Now.AddSeconds(8)
        once.SaveParameter()
        ' "Hebdo" is checked for the day of one hour ago, which is the day its window opened, even
        ' just after midnight. "Autre jour" is checked for a day three days away, so it is never
        ' due during this test.
        Dim weekly As clsXMLParameters = SaveWeekly("Hebdo", Now.AddHours(-1).DayOfWeek)
        Dim otherDay As clsXMLParameters = SaveWeekly("Autre jour", Now.AddDays(3).DayOfWeek)
        Dim form As frmPreference = OpenMainWindow()
        form.btnStart.PerformClick()
        Assert.True(RunUntil(Function() ReceivedFor(once.RecordID).Length = 1 And ReceivedFor(weekly.RecordID).Length >= 2, 30))
        ' The condition is always false, so this only keeps pumping messages for three more
        ' seconds. A second send of the one-time source would show up here.
        RunUntil(Function() False, 3)
        form.btnStop.PerformClick()
        Assert.Single(ReceivedFor(once.RecordID))
        ' Once the one-time source has run, it must show "Non planifier".
        Assert.Equal("Non planifier", Row(form, once.RecordID).Cells("Extraction_in").Value)
        Assert.Empty(ReceivedFor(otherDay.RecordID))
    End Sub

    Private Function SaveWeekly(ByVal name As String, ByVal day As DayOfWeek) As clsXMLParameters
        Dim source As clsXMLParameters = SaveSource(name, "Secret123", "SELECT * FROM Clients")
        source.RecordID = source.RecordID
        ' The weekly plan starts one minute ago, inside the current week.
        PlanWeekly(source, day, Now.AddMinutes(-1))
        source.SaveParameter()
        Return source
    End Function

    <Fact>
    Public Sub Removed_source_is_not_sent_again_while_the_service_runs()
        SaveAccount(AccountPassword)
        Dim kept As clsXMLParameters = SaveSource("Gardée", "Secret123", "SELECT * FROM Clients")
        Dim removed As clsXMLParameters = SaveSource("Enlevée", "Secret123", "SELECT * FROM Clients")
        Dim elsewhere() As clsXMLParameters = {SaveSource("Ailleurs 1", "Secret123", "SELECT 1"), SaveSource("Ailleurs 2", "Secret123", "SELECT 2")}
        Dim form As frmPreference = OpenMainWindow()
        ' Another instance of the program removes two sources that follow each other in the grid.
        For Each source As clsXMLParameters In elsewhere
            ' Two sources are removed directly from config.xml while the window is open, so its
            ' grid still lists them.
            source.RemoveRecord(source.RecordID)
        Next
        SelectRow(form, removed.RecordID)
        form.btnRemove.PerformClick()
        ' An add dialog is opened and cancelled after the removal. Afterwards the grid must list
        ' only "Gardée".
        OnDialog(Of frmSQL)(Sub(d) d.btnCancel.PerformClick())
        form.btnAdd.PerformClick()
        CheckDialogs()
        Assert.Equal({"Gardée"}, form.dgExtractionList.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Name").Value).ToArray())
        form.btnStart.PerformClick()
        Assert.True(RunUntil(Function() ReceivedFor(kept.RecordID).Length >= 2, 30))
        form.btnStop.PerformClick()
        ' The removed source must never be sent, and it must be gone from both the grid and
        ' config.xml.
        Assert.Empty(ReceivedFor(removed.RecordID))
        Assert.Null(Row(form, removed.RecordID))
        Assert.DoesNotContain(removed.RecordID.ToString, File.ReadAllText("config.xml"))
    End Sub

End Class
