' Main window of an extraction service, driven by one clsExtract object created on load and used
' by every other method. Load builds the grid, fills it from the engine's record collection, reads
' the saved account and verifies it. While Timer1 is enabled, each tick runs an extraction and
' then resyncs the grid and buttons. The add and edit buttons open a modal frmSQL dialog, after
' which the engine data is reloaded and the grid is matched to the records by the Id kept in a
' hidden column. A newest-first status log lives on the engine and is mirrored in txtStatus, and
' an about panel shows assembly attributes and fixed links.
Imports System
Imports System.Data.SqlClient
Imports System.IO
Imports System.Configuration.Assemblies
Imports System.Windows.Forms

Public Class frmPreference
    Private FileConfig As String
    Public OwnerIdentification As Guid
    ''' <summary>
    ''' Created in frmPreference_Load. Every other method dereferences it, so none of them can run
    ''' before the form has loaded.
    ''' </summary>
    Private oExtract As clsExtract

    ''' <summary>
    ''' Runs one extraction pass, then shows the engine's status text so any messages written during
    ''' the run become visible.
    ''' </summary>
    Public Sub Extract()
        oExtract.RunExtract()
        Call RefreshXMLExtractionList()
        txtStatus.Text = oExtract.Status
    End Sub

    Private Sub frmPreference_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The engine must exist and be initialised before the grid is filled or the parameters are
        ' read, because both go through it.
        oExtract = New clsExtract
        oExtract.Init()

        ' InitGrid has to come before RefreshXMLExtractionList, which finds and compares rows
        ' through the "Id" column that InitGrid creates.
        Call InitGrid()
        Call RefreshXMLExtractionList()
        ' ReadParameters fills the account fields copied into the text boxes, so VerifieAccount
        ' then checks the saved account rather than empty boxes.
        oExtract.ObjectParam.ReadParameters()
        txtUserName.Text = oExtract.ObjectParam.UserAccount
        txtPassword.Text = oExtract.ObjectParam.AccountPassword
        Call VerifieAccount()
        Call CheckButton()
        Call LoadAbout()

        ' The message box content comes from an RTF resource; its links are handled in
        ' rtbMessage1_LinkClicked.
        rtbMessage1.Rtf = My.Resources.Message1
        
    End Sub

    Public Sub SetLinkReport()
        If dgExtractionList.SelectedRows.Count > 0 Then
            Dim sGUID As String
            Dim oRow As DataGridViewRow
            oRow = dgExtractionList.SelectedRows(0)
            sGUID = oRow.Cells("Id").Value

        End If
    End Sub
    ''' <summary>
    ''' Log executation status for tracking
    ''' </summary>
    ''' <param name="Message">Text to be inserted in the status history.</param>

    Public Sub LogStatus(ByVal Message As String)

        ' Entries are prepended, so the oldest text sits at the end. When the log exceeds 3000
        ' characters it is cut to its first 2999 before the new entry is added. For example, a
        ' 3200-character log keeps 2999 characters, and the new line plus its timestamp goes in
        ' front of them. The log can therefore grow past the limit by one entry until the next
        ' call trims it.
        Dim maxLog As Integer
        maxLog = 3000


        ' If Status is Nothing, Length throws and the exception is ignored. The concatenation
        ' below still works because & treats Nothing as an empty string.
        Try
            If oExtract.Status.Length > maxLog Then
                oExtract.Status = oExtract.Status.Substring(0, (maxLog - 1))
            End If
        Catch ex As Exception
        End Try
        oExtract.Status = vbNewLine & Message & "    " & Now.ToLongDateString & " " & Now.TimeOfDay.ToString & oExtract.Status
        txtStatus.Text = oExtract.Status
    End Sub
    ''' <summary>
    ''' Rebuilds the grid as five read-only text columns. The column names are the keys used
    ''' everywhere else, and the hidden "Id" column holds each record's GUID as a string.
    ''' </summary>
    Public Sub InitGrid()
        dgExtractionList.Columns.Clear()
        If dgExtractionList.Rows IsNot Nothing Then
            dgExtractionList.Rows.Clear()
        End If
        dgExtractionList.ReadOnly = True
        dgExtractionList.AllowUserToAddRows = False
        dgExtractionList.AllowUserToDeleteRows = False
        dgExtractionList.AutoGenerateColumns = False
        dgExtractionList.ColumnCount = 5
        dgExtractionList.Columns(0).Name = "Id"
        dgExtractionList.Columns(1).Name = "Name"
        dgExtractionList.Columns(1).HeaderText = "Nom"
        dgExtractionList.Columns(2).Name = "Connector"
        dgExtractionList.Columns(2).HeaderText = "Connecteur"

        dgExtractionList.Columns(3).Name = "Enabled"
        dgExtractionList.Columns(3).HeaderText = "État"

        dgExtractionList.Columns(4).Name = "Extraction_in"
        dgExtractionList.Columns(4).HeaderText = "Prochaine extraction"

        ' Only the last column fills the remaining width; the others keep their default size.
        dgExtractionList.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        dgExtractionList.Columns(0).Visible = False


    End Sub

    ''' <summary>
    ''' Syncs the grid to oExtract.ObjectInXML in three passes: add a blank row for each record ID
    ''' not yet shown, fill the cells of matching rows, then delete rows whose ID no longer exists.
    ''' Rows are matched only by the string form of RecordID. If the collection is Nothing the grid
    ''' is left unchanged.
    ''' </summary>
    Public Sub RefreshXMLExtractionList()
        If oExtract.ObjectInXML Is Nothing Then
            Return
        End If

        Dim bFound As Boolean = False
        Dim aGUID As Guid
        Dim oRecord As Object
        Dim oRow As DataGridViewRow
        Dim recId As Guid
        Dim sValue As String
        'Add Missing Rows
        For Each oRecord In oExtract.ObjectInXML
            aGUID = oRecord.RecordID
            bFound = False
            For Each oRow In dgExtractionList.Rows
                If oRow.Cells("Id").Value = aGUID.ToString Then
                    bFound = True
                End If
            Next
            If Not bFound Then
                Dim s(4) As String
                s(0) = aGUID.ToString
                s(1) = ""
                s(2) = ""
                s(3) = ""
                s(4) = ""

                dgExtractionList.Rows.Add(s)
            End If
        Next

        For Each oRecord In oExtract.ObjectInXML
            recId = oRecord.RecordID

            ' Only clsSQLProc records have their cells filled. A record of any other type keeps an
            ' empty row showing just its hidden Id.
            If TypeOf oRecord Is clsSQLProc Then

                For Each oRow In dgExtractionList.Rows
                    If oRow.Cells("Id").Value = recId.ToString Then

                        ' A TimeToExtract equal to clsXMLParameters.MinDate means the record has
                        ' no scheduled run, so text is shown in place of a date.
                        If oRecord.TimeToExtract = clsXMLParameters.MinDate Then
                            sValue = "Non planifier"
                        Else
                            ' Long month name, two-digit day, four-digit year, weekday name, then
                            ' 24-hour time.
                            sValue = Format(oRecord.TimeToExtract, "MMMM dd, yyyy - dddd HH:mm:ss")
                        End If

                        oRow.Cells("Extraction_in").Value = sValue
                        oRow.Cells("Name").Value = oRecord.Name

                        If oRecord.Enabled Then
                            oRow.Cells("Enabled").Value = "Activé"
                        Else
                            oRow.Cells("Enabled").Value = "Désactivé"
                        End If

                        oRow.Cells("Connector").Value = GetServerType(oRecord.ServerType)

                    End If
                Next

            End If

        Next
        'Remove unwanted rows
        For i As Integer = dgExtractionList.Rows.Count - 1 To 0 Step -1
            oRow = dgExtractionList.Rows(i)
            bFound = False
            For Each oRecord In oExtract.ObjectInXML
                If oRow.Cells("Id").Value = oRecord.RecordId.ToString() Then
                    bFound = True
                End If

            Next
            If Not bFound Then
                dgExtractionList.Rows.Remove(oRow)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Maps a numeric connector code to the name of the matching ServerTypeToConnect member, with
    ''' underscores shown as spaces. For example, a member named X_Y is displayed as "X Y". A code
    ''' with no matching member gives "N/A".
    ''' </summary>
    Public Function GetServerType(ByVal iServer As Integer) As String
        Dim arrConnector As Array

        arrConnector = [Enum].GetValues(GetType(ServerTypeToConnect))
        'create and array with the enum values.
        For Each ServerWanted In arrConnector
            'ascend through the arr, looking for the value.
            If iServer = ServerWanted Then
                Return [Enum].GetName(GetType(ServerTypeToConnect), ServerWanted).Replace("_", " ")
                'value found, return its name from the enum.
            End If
        Next
        Return "N/A"
        'if we get to this point, return "N/A", the Value given is not listed in Connector.

    End Function

    ''' <summary>
    ''' The timer is disabled during the run and re-enabled afterwards. Re-enabling restarts the
    ''' interval, so the next tick is counted from the end of this extraction rather than from its
    ''' start.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Call Extract()
        Timer1.Enabled = True

        Call RefreshXMLExtractionList()
        Call CheckButton()
    End Sub

    ''' <summary>
    ''' Timer1.Enabled is the only record of whether the service is running. The start/stop buttons
    ''' and the status label are derived from it, so call this after every change to the timer.
    ''' </summary>
    Public Sub CheckButton()
        If Timer1.Enabled Then
            btnStart.Enabled = False
            btnStop.Enabled = True
            Label3.Text = "Le service d'extraction est démaré."
            Label3.ForeColor = Color.Blue

        Else
            btnStart.Enabled = True
            btnStop.Enabled = False
            Label3.Text = "Le service d'extraction est arrêté."
            Label3.ForeColor = Color.Red
        End If
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Timer1.Enabled = False
        Call CheckButton()
    End Sub

    Dim LastExtract As DateTime

    ''' <summary>
    ''' Starting only enables the timer. The first extraction happens one full interval later, not
    ''' immediately.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        LastExtract = Now
        Timer1.Enabled = True
        Call CheckButton()
    End Sub


    Dim AllReports As DataSet

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' The record ID is left empty here, while EditExtraction passes the selected row's GUID
        ' string.
        Dim oForm As New frmSQL
        oForm.RecordID = ""
        oForm.AllReports = AllReports
        oForm.ShowDialog()
        ' Once the modal dialog closes, the engine's records are reloaded and the grid is resynced
        ' so a new record appears.
        oExtract.ReloadXML()
        RefreshXMLExtractionList()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call EditExtraction()
    End Sub

    ''' <summary>
    ''' Opens frmSQL for the selected row's record, then resets that record in the engine and
    ''' resyncs the grid. With no row selected, or an Id that is not a valid GUID, the exception is
    ''' caught and nothing happens. Button1 and a double-click on a grid cell both lead here.
    ''' </summary>
    Public Sub EditExtraction()
        Dim oRow As DataGridViewRow
        Dim vID As Object
        Dim GUIDint As Guid
        Try
            Dim oForm As New frmSQL
            Dim idx As Integer
            oRow = dgExtractionList.SelectedRows(0)
            vID = oRow.Cells("Id").Value
            ' Parsing and reformatting the cell value gives the dialog and ResetRecord a proper
            ' Guid and its standard string form.
            GUIDint = New Guid(vID.ToString)
            oForm.RecordID = GUIDint.ToString
            oForm.AllReports = AllReports
            oForm.ShowDialog()
            ' After the dialog closes, the row at the selected index is selected again.
            idx = dgExtractionList.SelectedRows(0).Index
            dgExtractionList.Rows(idx).Selected = True
            oExtract.ResetRecord(GUIDint)

            RefreshXMLExtractionList()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The grid row is removed only when RemoveRecord reports success. The engine's records are
    ''' then reloaded so they match the grid; otherwise the grid is left unchanged. Errors,
    ''' including having no row selected, are ignored.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim sID As String
        Dim oRow As DataGridViewRow
        Try
            oRow = dgExtractionList.SelectedRows(0)
            sID = oRow.Cells("Id").Value
            If oExtract.ObjectParam.RemoveRecord(New Guid(sID)) Then
                dgExtractionList.Rows.Remove(dgExtractionList.SelectedRows(0))
                oExtract.ReloadXML()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnVerifyAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerifyAccount.Click
        Call VerifieAccount()
    End Sub

    ''' <summary>
    ''' Copies the typed credentials into the parameters before SetAccount, so the engine checks
    ''' what is on screen. An empty Profile GUID is treated as a failed check. Either result is also
    ''' written to the status log.
    ''' </summary>
    Public Sub VerifieAccount()
        oExtract.ObjectParam.UserAccount = txtUserName.Text
        oExtract.ObjectParam.AccountPassword = txtPassword.Text
        oExtract.SetAccount()
        OwnerIdentification = oExtract.OwnerIdentification
        If oExtract.Profile = Guid.Empty Then
            lblAccountStatus.Text = "Profil invalide!"
        Else
            lblAccountStatus.Text = "Profil vérifié avec succès!"
        End If
        Call LogStatus(lblAccountStatus.Text)
    End Sub

#Region "about"

    ''' <summary>
    ''' Fills the about panel and the window title from the assembly attribute properties below.
    ''' </summary>
    Public Sub LoadAbout()
        Me.Text = AssemblyTitle

        ' Initialize all of the text displayed on the About Box.
        Me.labelProductName.Text = AssemblyProduct
        Me.labelVersion.Text = String.Format("Version {0}", AssemblyVersion)
        Me.labelCopyright.Text = AssemblyCopyright
        Me.labelCompanyName.Text = AssemblyCompany
        Me.textBoxDescription.Text = AssemblyDescription

    End Sub


    ''' <summary>
    ''' Tries to open the address with the named browser program. If starting that program fails, it
    ''' falls back to the shell's default handler for the address, which is also used when no
    ''' browser is given.
    ''' </summary>
    Private Sub NavigateWebURL(ByVal URL As String, Optional ByVal browser As String = "default")
        ' This application will help you navigate the web from this app.


        If browser <> "default" Then
            Try

                Process.Start(browser, URL)
            Catch ex As Exception

                Process.Start(URL)
            End Try

        Else

            Process.Start(URL)

        End If

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Marks the link as visited so the label shows it in its visited colour, then opens the
        ' fixed address with the shell's default handler.
        e.Link.Visited = True
        System.Diagnostics.Process.Start("http://www.ixrazo.example")
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        e.Link.Visited = True
        System.Diagnostics.Process.Start("http://www.evberel.example")

    End Sub

#Region "Assembly Attribute Accessors"

    ''' <summary>
    ''' When the title attribute is missing or empty, the title falls back to the assembly's file
    ''' name without its extension.
    ''' </summary>
    Public ReadOnly Property AssemblyTitle() As String
        Get
            ' Get all Title attributes on this assembly
            Dim attributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyTitleAttribute), False)
            ' If there is at least one Title attribute
            If attributes.Length > 0 Then
                ' Select the first one
                Dim titleAttribute As System.Reflection.AssemblyTitleAttribute = CType(attributes(0), System.Reflection.AssemblyTitleAttribute)
                ' If it is not an empty string, return it
                If titleAttribute.Title <> "" Then
                    Return titleAttribute.Title
                End If
            End If
            ' If there was no Title attribute, or if the Title attribute was the empty string, return the .exe name
            Return System.IO.Path.GetFileNameWithoutExtension(System.Reflection.Assembly.GetExecutingAssembly().CodeBase)
        End Get
    End Property

    Public ReadOnly Property AssemblyVersion() As String
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        End Get
    End Property
    ''' <summary>
    ''' This accessor and the next three return an empty string when the attribute is absent;
    ''' otherwise they return the first matching attribute's value.
    ''' </summary>
    Public ReadOnly Property AssemblyDescription() As String
        Get
            ' Get all Description attributes on this assembly
            Dim attributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyDescriptionAttribute), False)
            ' If there aren't any Description attributes, return an empty string
            If attributes.Length = 0 Then
                Return ""
            End If
            ' If there is a Description attribute, return its value
            Return CType(attributes(0), System.Reflection.AssemblyDescriptionAttribute).Description
        End Get
    End Property

    Public ReadOnly Property AssemblyProduct() As String
        Get
            ' Get all Product attributes on this assembly
            Dim attributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyProductAttribute), False)
            ' If there aren't any Product attributes, return an empty string
            If attributes.Length = 0 Then
                Return ""
            End If
            ' If there is a Product attribute, return its value
            Return CType(attributes(0), System.Reflection.AssemblyProductAttribute).Product
        End Get
    End Property

    Public ReadOnly Property AssemblyCopyright() As String
        Get
            ' Get all Copyright attributes on this assembly
            Dim attributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyCopyrightAttribute), False)
            ' If there aren't any Copyright attributes, return an empty string
            If attributes.Length = 0 Then
                Return ""
            End If
            ' If there is a Copyright attribute, return its value
            Return CType(attributes(0), System.Reflection.AssemblyCopyrightAttribute).Copyright
        End Get
    End Property

    Public ReadOnly Property AssemblyCompany() As String
        Get
            ' Get all Company attributes on this assembly
            Dim attributes() As Object = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyCompanyAttribute), False)
            ' If there aren't any Company attributes, return an empty string
            If attributes.Length = 0 Then
                Return ""
            End If
            ' If there is a Company attribute, return its value
            Return CType(attributes(0), System.Reflection.AssemblyCompanyAttribute).Company
        End Get
    End Property
#End Region

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        System.Diagnostics.Process.Start("http://www.evberel.example")
    End Sub

    Private Sub PictureBox1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseHover
        ' Shows a hand cursor to signal that the image opens a link; PictureBox1_MouseLeave
        ' restores the default cursor.
        Me.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub

    ''' <summary>
    ''' Opens the same address as LinkLabel2.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Diagnostics.Process.Start("http://www.ixrazo.example")
    End Sub

    Private Sub PictureBox2_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub
    Private Sub PictureBox2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Opensource License Editor"
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Shows the licence form modally from the default form instance.
        My.Forms.frmLicence.ShowDialog()
    End Sub

#End Region

    ''' <summary>
    ''' A double-click on any cell edits the selected row, the same as Button1.
    ''' </summary>
    Private Sub dgExtractionList_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgExtractionList.CellMouseDoubleClick
        EditExtraction()
    End Sub

    ''' <summary>
    ''' A click on any link in the message box opens one fixed address, not the link's own target.
    ''' </summary>
    Private Sub rtbMessage1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles rtbMessage1.LinkClicked
        System.Diagnostics.Process.Start("http://www.ixrazo.example")
    End Sub
End Class
