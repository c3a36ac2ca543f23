<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSQL
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbServerType = New System.Windows.Forms.ComboBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.gbSQL = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.gbExcel = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtExcelFilename = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtExcelType = New System.Windows.Forms.TextBox()
        Me.gbStatement = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtStatement1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtStatement2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtStatement3 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtStatement4 = New System.Windows.Forms.TextBox()
        Me.gbSchedule = New System.Windows.Forms.GroupBox()
        Me.txtSchedule = New System.Windows.Forms.TextBox()
        Me.btnSchedule = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbSQL.SuspendLayout()
        Me.gbExcel.SuspendLayout()
        Me.gbStatement.SuspendLayout()
        Me.gbSchedule.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nom:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(130, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(410, 20)
        Me.txtName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Connecteur:"
        '
        'cbServerType
        '
        Me.cbServerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbServerType.FormattingEnabled = True
        Me.cbServerType.Location = New System.Drawing.Point(130, 38)
        Me.cbServerType.Name = "cbServerType"
        Me.cbServerType.Size = New System.Drawing.Size(200, 21)
        Me.cbServerType.TabIndex = 3
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(350, 40)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(56, 17)
        Me.chkEnabled.TabIndex = 4
        Me.chkEnabled.Text = "Activé"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'gbSQL
        '
        Me.gbSQL.Controls.Add(Me.txtPassword)
        Me.gbSQL.Controls.Add(Me.Label6)
        Me.gbSQL.Controls.Add(Me.txtUserName)
        Me.gbSQL.Controls.Add(Me.Label5)
        Me.gbSQL.Controls.Add(Me.txtDatabase)
        Me.gbSQL.Controls.Add(Me.Label4)
        Me.gbSQL.Controls.Add(Me.txtServer)
        Me.gbSQL.Controls.Add(Me.Label3)
        Me.gbSQL.Location = New System.Drawing.Point(12, 68)
        Me.gbSQL.Name = "gbSQL"
        Me.gbSQL.Size = New System.Drawing.Size(530, 78)
        Me.gbSQL.TabIndex = 5
        Me.gbSQL.TabStop = False
        Me.gbSQL.Text = "Serveur SQL"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Serveur:"
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(118, 19)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(150, 20)
        Me.txtServer.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(280, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Base de données:"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(380, 19)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(140, 20)
        Me.txtDatabase.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Nom d'usager:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(118, 45)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(150, 20)
        Me.txtUserName.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(280, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Mot de passe:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(380, 45)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(140, 20)
        Me.txtPassword.TabIndex = 7
        '
        'gbExcel
        '
        Me.gbExcel.Controls.Add(Me.txtExcelType)
        Me.gbExcel.Controls.Add(Me.Label8)
        Me.gbExcel.Controls.Add(Me.txtExcelFilename)
        Me.gbExcel.Controls.Add(Me.Label7)
        Me.gbExcel.Location = New System.Drawing.Point(12, 152)
        Me.gbExcel.Name = "gbExcel"
        Me.gbExcel.Size = New System.Drawing.Size(530, 78)
        Me.gbExcel.TabIndex = 6
        Me.gbExcel.TabStop = False
        Me.gbExcel.Text = "Fichier Excel"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Fichier:"
        '
        'txtExcelFilename
        '
        Me.txtExcelFilename.Location = New System.Drawing.Point(118, 19)
        Me.txtExcelFilename.Name = "txtExcelFilename"
        Me.txtExcelFilename.Size = New System.Drawing.Size(402, 20)
        Me.txtExcelFilename.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Type:"
        '
        'txtExcelType
        '
        Me.txtExcelType.Location = New System.Drawing.Point(118, 45)
        Me.txtExcelType.Name = "txtExcelType"
        Me.txtExcelType.Size = New System.Drawing.Size(150, 20)
        Me.txtExcelType.TabIndex = 3
        '
        'gbStatement
        '
        Me.gbStatement.Controls.Add(Me.txtStatement4)
        Me.gbStatement.Controls.Add(Me.Label12)
        Me.gbStatement.Controls.Add(Me.txtStatement3)
        Me.gbStatement.Controls.Add(Me.Label11)
        Me.gbStatement.Controls.Add(Me.txtStatement2)
        Me.gbStatement.Controls.Add(Me.Label10)
        Me.gbStatement.Controls.Add(Me.txtStatement1)
        Me.gbStatement.Controls.Add(Me.Label9)
        Me.gbStatement.Location = New System.Drawing.Point(12, 236)
        Me.gbStatement.Name = "gbStatement"
        Me.gbStatement.Size = New System.Drawing.Size(530, 230)
        Me.gbStatement.TabIndex = 7
        Me.gbStatement.TabStop = False
        Me.gbStatement.Text = "Requêtes SQL"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Requête 1:"
        '
        'txtStatement1
        '
        Me.txtStatement1.Location = New System.Drawing.Point(118, 17)
        Me.txtStatement1.Multiline = True
        Me.txtStatement1.Name = "txtStatement1"
        Me.txtStatement1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatement1.Size = New System.Drawing.Size(402, 45)
        Me.txtStatement1.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Requête 2:"
        '
        'txtStatement2
        '
        Me.txtStatement2.Location = New System.Drawing.Point(118, 69)
        Me.txtStatement2.Multiline = True
        Me.txtStatement2.Name = "txtStatement2"
        Me.txtStatement2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatement2.Size = New System.Drawing.Size(402, 45)
        Me.txtStatement2.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 124)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Requête 3:"
        '
        'txtStatement3
        '
        Me.txtStatement3.Location = New System.Drawing.Point(118, 121)
        Me.txtStatement3.Multiline = True
        Me.txtStatement3.Name = "txtStatement3"
        Me.txtStatement3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatement3.Size = New System.Drawing.Size(402, 45)
        Me.txtStatement3.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 176)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Requête 4:"
        '
        'txtStatement4
        '
        Me.txtStatement4.Location = New System.Drawing.Point(118, 173)
        Me.txtStatement4.Multiline = True
        Me.txtStatement4.Name = "txtStatement4"
        Me.txtStatement4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatement4.Size = New System.Drawing.Size(402, 45)
        Me.txtStatement4.TabIndex = 7
        '
        'gbSchedule
        '
        Me.gbSchedule.Controls.Add(Me.btnSchedule)
        Me.gbSchedule.Controls.Add(Me.txtSchedule)
        Me.gbSchedule.Location = New System.Drawing.Point(12, 472)
        Me.gbSchedule.Name = "gbSchedule"
        Me.gbSchedule.Size = New System.Drawing.Size(530, 70)
        Me.gbSchedule.TabIndex = 8
        Me.gbSchedule.TabStop = False
        Me.gbSchedule.Text = "Planification"
        '
        'txtSchedule
        '
        Me.txtSchedule.Location = New System.Drawing.Point(10, 19)
        Me.txtSchedule.Multiline = True
        Me.txtSchedule.Name = "txtSchedule"
        Me.txtSchedule.ReadOnly = True
        Me.txtSchedule.Size = New System.Drawing.Size(420, 40)
        Me.txtSchedule.TabIndex = 0
        '
        'btnSchedule
        '
        Me.btnSchedule.Location = New System.Drawing.Point(440, 19)
        Me.btnSchedule.Name = "btnSchedule"
        Me.btnSchedule.Size = New System.Drawing.Size(80, 23)
        Me.btnSchedule.TabIndex = 1
        Me.btnSchedule.Text = "Planifier..."
        Me.btnSchedule.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(467, 552)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(376, 552)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Annulé"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSQL
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(554, 587)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gbSchedule)
        Me.Controls.Add(Me.gbStatement)
        Me.Controls.Add(Me.gbExcel)
        Me.Controls.Add(Me.gbSQL)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.cbServerType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSQL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Source de données"
        Me.gbSQL.ResumeLayout(False)
        Me.gbSQL.PerformLayout()
        Me.gbExcel.ResumeLayout(False)
        Me.gbExcel.PerformLayout()
        Me.gbStatement.ResumeLayout(False)
        Me.gbStatement.PerformLayout()
        Me.gbSchedule.ResumeLayout(False)
        Me.gbSchedule.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbServerType As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents gbSQL As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents gbExcel As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtExcelFilename As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtExcelType As System.Windows.Forms.TextBox
    Friend WithEvents gbStatement As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtStatement1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtStatement2 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtStatement3 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtStatement4 As System.Windows.Forms.TextBox
    Friend WithEvents gbSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents txtSchedule As System.Windows.Forms.TextBox
    Friend WithEvents btnSchedule As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
