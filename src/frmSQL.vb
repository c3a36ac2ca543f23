Public Class frmSQL
    ''' <summary>
    ''' The Guid of the source to edit as text; "" adds a new source, which gets a new Guid.
    ''' </summary>
    Public RecordID As String = ""
    Public AllReports As DataSet
    ''' <summary>
    ''' The record as it was read at load, shown in the dialog and written back when the dialog
    ''' closes without OK after frmSchedule has stored a schedule for it.
    ''' </summary>
    Dim oLoadedParam As clsXMLParameters
    Dim IsNew As Boolean = False
    Dim bSaved As Boolean = False
    Dim bScheduleOpened As Boolean = False

    Private Sub frmSQL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetServerTypeList()
        If RecordID = "" Then
            IsNew = True
            RecordID = Guid.NewGuid.ToString
        End If
        GetParameters()
    End Sub

    Public Sub GetServerTypeList()
        Dim myArr As Array = [Enum].GetValues(GetType(ServerTypeToConnect))
        Dim myValue As Object
        Dim objTmp As MyListItem
        For Each myValue In myArr
            objTmp = New MyListItem
            objTmp.Name = [Enum].GetName(GetType(ServerTypeToConnect), myValue).Replace("_", " ")
            objTmp.Value = myValue
            cbServerType.Items.Add(objTmp)
        Next
        cbServerType.SelectedIndex = 0
    End Sub

    Public Sub GetParameters()
        oLoadedParam = New clsXMLParameters
        ' Setting RecordID reads the stored record.
        oLoadedParam.RecordID = New Guid(RecordID)

        txtName.Text = oLoadedParam.Name
        For Each itm In cbServerType.Items
            If itm.Value.ToString = oLoadedParam.ServerType Then
                cbServerType.SelectedItem = itm
                Exit For
            End If
        Next
        ' A new source keeps the designer's default, enabled.
        If Not IsNew Then chkEnabled.Checked = oLoadedParam.Enabled
        txtServer.Text = oLoadedParam.Server
        txtDatabase.Text = oLoadedParam.Database
        txtUserName.Text = oLoadedParam.UserName
        txtPassword.Text = oLoadedParam.Password
        txtExcelFilename.Text = oLoadedParam.ExcelFullPathFilename
        txtExcelType.Text = oLoadedParam.ExcelType
        txtStatement1.Text = oLoadedParam.Statement1
        txtStatement2.Text = oLoadedParam.Statement2
        txtStatement3.Text = oLoadedParam.Statement3
        txtStatement4.Text = oLoadedParam.Statement4
        txtSchedule.Text = oLoadedParam.ScheduleDescription
    End Sub

    Public Sub SaveParameter()
        ' A fresh read, so the schedule that frmSchedule stored is written back with the fields
        ' of this dialog.
        Dim oXMLParam As New clsXMLParameters
        oXMLParam.RecordID = New Guid(RecordID)

        oXMLParam.Name = txtName.Text
        oXMLParam.ServerType = CStr(cbServerType.SelectedItem.Value)
        oXMLParam.Enabled = chkEnabled.Checked
        oXMLParam.Server = txtServer.Text
        oXMLParam.Database = txtDatabase.Text
        oXMLParam.UserName = txtUserName.Text
        oXMLParam.Password = txtPassword.Text
        oXMLParam.ExcelFullPathFilename = txtExcelFilename.Text
        oXMLParam.ExcelType = txtExcelType.Text
        oXMLParam.Statement1 = txtStatement1.Text
        oXMLParam.Statement2 = txtStatement2.Text
        oXMLParam.Statement3 = txtStatement3.Text
        oXMLParam.Statement4 = txtStatement4.Text
        oXMLParam.SaveParameter()
    End Sub

    Private Sub btnSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedule.Click
        Dim oForm As New frmSchedule
        oForm.RecordID = RecordID
        bScheduleOpened = True
        oForm.ShowDialog()
        Dim oXMLParam As New clsXMLParameters
        oXMLParam.RecordID = New Guid(RecordID)
        txtSchedule.Text = oXMLParam.ScheduleDescription
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        SaveParameter()
        bSaved = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing without OK saves nothing: what frmSchedule stored meanwhile is taken back.
    ''' </summary>
    Private Sub frmSQL_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If bSaved Or Not bScheduleOpened Then Exit Sub
        If IsNew Then
            oLoadedParam.RemoveRecord(New Guid(RecordID))
        Else
            oLoadedParam.SaveParameter()
        End If
    End Sub

End Class
