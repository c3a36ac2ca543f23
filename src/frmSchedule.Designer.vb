<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchedule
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchedule))
        Me.gbDuration = New System.Windows.Forms.GroupBox()
        Me.lblMessageDuration = New System.Windows.Forms.Label()
        Me.dtDurationStart = New System.Windows.Forms.DateTimePicker()
        Me.rbNoDate = New System.Windows.Forms.RadioButton()
        Me.rbDurationEnd = New System.Windows.Forms.RadioButton()
        Me.dtDurationEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dtStart = New System.Windows.Forms.DateTimePicker()
        Me.rbOneTime = New System.Windows.Forms.RadioButton()
        Me.rbDaily = New System.Windows.Forms.RadioButton()
        Me.rbWeekly = New System.Windows.Forms.RadioButton()
        Me.rbMonthly = New System.Windows.Forms.RadioButton()
        Me.pnlDaily = New System.Windows.Forms.Panel()
        Me.nudDailyRecur = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlWeekly = New System.Windows.Forms.Panel()
        Me.lblMessageWeekly = New System.Windows.Forms.Label()
        Me.nudWeeklyRecur = New System.Windows.Forms.NumericUpDown()
        Me.chkSaturday = New System.Windows.Forms.CheckBox()
        Me.chkFriday = New System.Windows.Forms.CheckBox()
        Me.chkThursday = New System.Windows.Forms.CheckBox()
        Me.chkWednesday = New System.Windows.Forms.CheckBox()
        Me.chkTuesday = New System.Windows.Forms.CheckBox()
        Me.chkMonday = New System.Windows.Forms.CheckBox()
        Me.chkSunday = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlMonthly = New System.Windows.Forms.Panel()
        Me.nudrbMonthlyTheMonth = New System.Windows.Forms.NumericUpDown()
        Me.nudMonthlyDay = New System.Windows.Forms.NumericUpDown()
        Me.nudrbMonthlyMonth = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbRequencyDay = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbMonthlyPart = New System.Windows.Forms.ComboBox()
        Me.rbrbMonthlyThe = New System.Windows.Forms.RadioButton()
        Me.rbMonthlyDay = New System.Windows.Forms.RadioButton()
        Me.rbOccurOnce = New System.Windows.Forms.RadioButton()
        Me.dtOccurOnce = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtOccurStart = New System.Windows.Forms.DateTimePicker()
        Me.dtOccurEnd = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtSummary = New System.Windows.Forms.TextBox()
        Me.gbDailyFrequency = New System.Windows.Forms.GroupBox()
        Me.nudOccurEvery = New System.Windows.Forms.NumericUpDown()
        Me.cbDailyFrequencyTime = New System.Windows.Forms.ComboBox()
        Me.rbOccurEvery = New System.Windows.Forms.RadioButton()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.pnlOneTime = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbDuration.SuspendLayout()
        Me.pnlDaily.SuspendLayout()
        CType(Me.nudDailyRecur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWeekly.SuspendLayout()
        CType(Me.nudWeeklyRecur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMonthly.SuspendLayout()
        CType(Me.nudrbMonthlyTheMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMonthlyDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudrbMonthlyMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.gbDailyFrequency.SuspendLayout()
        CType(Me.nudOccurEvery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOneTime.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDuration
        '
        Me.gbDuration.Controls.Add(Me.lblMessageDuration)
        Me.gbDuration.Controls.Add(Me.dtDurationStart)
        Me.gbDuration.Controls.Add(Me.rbNoDate)
        Me.gbDuration.Controls.Add(Me.rbDurationEnd)
        Me.gbDuration.Controls.Add(Me.dtDurationEnd)
        Me.gbDuration.Controls.Add(Me.Label9)
        Me.gbDuration.Location = New System.Drawing.Point(25, 242)
        Me.gbDuration.Name = "gbDuration"
        Me.gbDuration.Size = New System.Drawing.Size(481, 116)
        Me.gbDuration.TabIndex = 1
        Me.gbDuration.TabStop = False
        Me.gbDuration.Text = "Duration"
        '
        'lblMessageDuration
        '
        Me.lblMessageDuration.AutoSize = True
        Me.lblMessageDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessageDuration.ForeColor = System.Drawing.Color.Red
        Me.lblMessageDuration.Location = New System.Drawing.Point(37, 95)
        Me.lblMessageDuration.Name = "lblMessageDuration"
        Me.lblMessageDuration.Size = New System.Drawing.Size(45, 13)
        Me.lblMessageDuration.TabIndex = 15
        Me.lblMessageDuration.Text = "Label6"
        '
        'dtDurationStart
        '
        Me.dtDurationStart.CustomFormat = "MMMM dd, yyyy - dddd HH:mm"
        Me.dtDurationStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDurationStart.Location = New System.Drawing.Point(86, 23)
        Me.dtDurationStart.Name = "dtDurationStart"
        Me.dtDurationStart.ShowUpDown = True
        Me.dtDurationStart.Size = New System.Drawing.Size(235, 20)
        Me.dtDurationStart.TabIndex = 14
        '
        'rbNoDate
        '
        Me.rbNoDate.AutoSize = True
        Me.rbNoDate.Checked = True
        Me.rbNoDate.Location = New System.Drawing.Point(13, 75)
        Me.rbNoDate.Name = "rbNoDate"
        Me.rbNoDate.Size = New System.Drawing.Size(122, 17)
        Me.rbNoDate.TabIndex = 13
        Me.rbNoDate.TabStop = True
        Me.rbNoDate.Text = "Ne se termine jamais"
        Me.rbNoDate.UseVisualStyleBackColor = True
        '
        'rbDurationEnd
        '
        Me.rbDurationEnd.AutoSize = True
        Me.rbDurationEnd.Location = New System.Drawing.Point(13, 52)
        Me.rbDurationEnd.Name = "rbDurationEnd"
        Me.rbDurationEnd.Size = New System.Drawing.Size(77, 17)
        Me.rbDurationEnd.TabIndex = 12
        Me.rbDurationEnd.Text = "Termine le:"
        Me.rbDurationEnd.UseVisualStyleBackColor = True
        '
        'dtDurationEnd
        '
        Me.dtDurationEnd.CustomFormat = "MMMM dd, yyyy - dddd HH:mm"
        Me.dtDurationEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDurationEnd.Location = New System.Drawing.Point(86, 49)
        Me.dtDurationEnd.Name = "dtDurationEnd"
        Me.dtDurationEnd.ShowUpDown = True
        Me.dtDurationEnd.Size = New System.Drawing.Size(236, 20)
        Me.dtDurationEnd.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Commence le:"
        '
        'dtStart
        '
        Me.dtStart.CustomFormat = "MMMM dd, yyyy - dddd HH:mm"
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStart.Location = New System.Drawing.Point(88, 16)
        Me.dtStart.Name = "dtStart"
        Me.dtStart.ShowUpDown = True
        Me.dtStart.Size = New System.Drawing.Size(235, 20)
        Me.dtStart.TabIndex = 3
        '
        'rbOneTime
        '
        Me.rbOneTime.AutoSize = True
        Me.rbOneTime.Location = New System.Drawing.Point(13, 28)
        Me.rbOneTime.Name = "rbOneTime"
        Me.rbOneTime.Size = New System.Drawing.Size(64, 17)
        Me.rbOneTime.TabIndex = 4
        Me.rbOneTime.Text = "Une fois"
        Me.rbOneTime.UseVisualStyleBackColor = True
        '
        'rbDaily
        '
        Me.rbDaily.AutoSize = True
        Me.rbDaily.Checked = True
        Me.rbDaily.Location = New System.Drawing.Point(13, 51)
        Me.rbDaily.Name = "rbDaily"
        Me.rbDaily.Size = New System.Drawing.Size(76, 17)
        Me.rbDaily.TabIndex = 5
        Me.rbDaily.TabStop = True
        Me.rbDaily.Text = "Journalière"
        Me.rbDaily.UseVisualStyleBackColor = True
        '
        'rbWeekly
        '
        Me.rbWeekly.AutoSize = True
        Me.rbWeekly.Location = New System.Drawing.Point(13, 74)
        Me.rbWeekly.Name = "rbWeekly"
        Me.rbWeekly.Size = New System.Drawing.Size(94, 17)
        Me.rbWeekly.TabIndex = 6
        Me.rbWeekly.Text = "Hebdomadaire"
        Me.rbWeekly.UseVisualStyleBackColor = True
        '
        'rbMonthly
        '
        Me.rbMonthly.AutoSize = True
        Me.rbMonthly.Enabled = False
        Me.rbMonthly.Location = New System.Drawing.Point(13, 97)
        Me.rbMonthly.Name = "rbMonthly"
        Me.rbMonthly.Size = New System.Drawing.Size(65, 17)
        Me.rbMonthly.TabIndex = 6
        Me.rbMonthly.Text = "Mensuel"
        Me.rbMonthly.UseVisualStyleBackColor = True
        '
        'pnlDaily
        '
        Me.pnlDaily.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDaily.Controls.Add(Me.nudDailyRecur)
        Me.pnlDaily.Controls.Add(Me.Label3)
        Me.pnlDaily.Controls.Add(Me.Label2)
        Me.pnlDaily.Location = New System.Drawing.Point(110, 28)
        Me.pnlDaily.Name = "pnlDaily"
        Me.pnlDaily.Size = New System.Drawing.Size(396, 100)
        Me.pnlDaily.TabIndex = 7
        '
        'nudDailyRecur
        '
        Me.nudDailyRecur.Location = New System.Drawing.Point(112, 10)
        Me.nudDailyRecur.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudDailyRecur.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDailyRecur.Name = "nudDailyRecur"
        Me.nudDailyRecur.Size = New System.Drawing.Size(57, 20)
        Me.nudDailyRecur.TabIndex = 3
        Me.nudDailyRecur.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(177, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "jour(s)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Récurent à chaque:"
        '
        'pnlWeekly
        '
        Me.pnlWeekly.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWeekly.Controls.Add(Me.lblMessageWeekly)
        Me.pnlWeekly.Controls.Add(Me.nudWeeklyRecur)
        Me.pnlWeekly.Controls.Add(Me.chkSaturday)
        Me.pnlWeekly.Controls.Add(Me.chkFriday)
        Me.pnlWeekly.Controls.Add(Me.chkThursday)
        Me.pnlWeekly.Controls.Add(Me.chkWednesday)
        Me.pnlWeekly.Controls.Add(Me.chkTuesday)
        Me.pnlWeekly.Controls.Add(Me.chkMonday)
        Me.pnlWeekly.Controls.Add(Me.chkSunday)
        Me.pnlWeekly.Controls.Add(Me.Label4)
        Me.pnlWeekly.Controls.Add(Me.Label5)
        Me.pnlWeekly.Location = New System.Drawing.Point(523, 157)
        Me.pnlWeekly.Name = "pnlWeekly"
        Me.pnlWeekly.Size = New System.Drawing.Size(410, 100)
        Me.pnlWeekly.TabIndex = 8
        '
        'lblMessageWeekly
        '
        Me.lblMessageWeekly.AutoSize = True
        Me.lblMessageWeekly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessageWeekly.ForeColor = System.Drawing.Color.Red
        Me.lblMessageWeekly.Location = New System.Drawing.Point(16, 82)
        Me.lblMessageWeekly.Name = "lblMessageWeekly"
        Me.lblMessageWeekly.Size = New System.Drawing.Size(45, 13)
        Me.lblMessageWeekly.TabIndex = 14
        Me.lblMessageWeekly.Text = "Label6"
        '
        'nudWeeklyRecur
        '
        Me.nudWeeklyRecur.Location = New System.Drawing.Point(112, 9)
        Me.nudWeeklyRecur.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudWeeklyRecur.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudWeeklyRecur.Name = "nudWeeklyRecur"
        Me.nudWeeklyRecur.Size = New System.Drawing.Size(57, 20)
        Me.nudWeeklyRecur.TabIndex = 13
        Me.nudWeeklyRecur.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkSaturday
        '
        Me.chkSaturday.AutoSize = True
        Me.chkSaturday.Location = New System.Drawing.Point(155, 58)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Size = New System.Drawing.Size(61, 17)
        Me.chkSaturday.TabIndex = 12
        Me.chkSaturday.Text = "Samedi"
        Me.chkSaturday.UseVisualStyleBackColor = True
        '
        'chkFriday
        '
        Me.chkFriday.AutoSize = True
        Me.chkFriday.Location = New System.Drawing.Point(88, 58)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Size = New System.Drawing.Size(68, 17)
        Me.chkFriday.TabIndex = 11
        Me.chkFriday.Text = "Vendredi"
        Me.chkFriday.UseVisualStyleBackColor = True
        '
        'chkThursday
        '
        Me.chkThursday.AutoSize = True
        Me.chkThursday.Location = New System.Drawing.Point(16, 58)
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.Size = New System.Drawing.Size(51, 17)
        Me.chkThursday.TabIndex = 10
        Me.chkThursday.Text = "Jeudi"
        Me.chkThursday.UseVisualStyleBackColor = True
        '
        'chkWednesday
        '
        Me.chkWednesday.AutoSize = True
        Me.chkWednesday.Location = New System.Drawing.Point(244, 35)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.Size = New System.Drawing.Size(67, 17)
        Me.chkWednesday.TabIndex = 9
        Me.chkWednesday.Text = "Mercredi"
        Me.chkWednesday.UseVisualStyleBackColor = True
        '
        'chkTuesday
        '
        Me.chkTuesday.AutoSize = True
        Me.chkTuesday.Location = New System.Drawing.Point(155, 35)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Size = New System.Drawing.Size(52, 17)
        Me.chkTuesday.TabIndex = 8
        Me.chkTuesday.Text = "Mardi"
        Me.chkTuesday.UseVisualStyleBackColor = True
        '
        'chkMonday
        '
        Me.chkMonday.AutoSize = True
        Me.chkMonday.Checked = True
        Me.chkMonday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMonday.Location = New System.Drawing.Point(88, 36)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Size = New System.Drawing.Size(52, 17)
        Me.chkMonday.TabIndex = 7
        Me.chkMonday.Text = "Lundi"
        Me.chkMonday.UseVisualStyleBackColor = True
        '
        'chkSunday
        '
        Me.chkSunday.AutoSize = True
        Me.chkSunday.Location = New System.Drawing.Point(16, 35)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Size = New System.Drawing.Size(74, 17)
        Me.chkSunday.TabIndex = 6
        Me.chkSunday.Text = "Dimanche"
        Me.chkSunday.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(175, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "semaine(s) le(s)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Récurent chaque:"
        '
        'pnlMonthly
        '
        Me.pnlMonthly.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMonthly.Controls.Add(Me.nudrbMonthlyTheMonth)
        Me.pnlMonthly.Controls.Add(Me.nudMonthlyDay)
        Me.pnlMonthly.Controls.Add(Me.nudrbMonthlyMonth)
        Me.pnlMonthly.Controls.Add(Me.Label13)
        Me.pnlMonthly.Controls.Add(Me.Label12)
        Me.pnlMonthly.Controls.Add(Me.cbRequencyDay)
        Me.pnlMonthly.Controls.Add(Me.Label11)
        Me.pnlMonthly.Controls.Add(Me.Label10)
        Me.pnlMonthly.Controls.Add(Me.cbMonthlyPart)
        Me.pnlMonthly.Controls.Add(Me.rbrbMonthlyThe)
        Me.pnlMonthly.Controls.Add(Me.rbMonthlyDay)
        Me.pnlMonthly.Location = New System.Drawing.Point(523, 42)
        Me.pnlMonthly.Name = "pnlMonthly"
        Me.pnlMonthly.Size = New System.Drawing.Size(410, 100)
        Me.pnlMonthly.TabIndex = 9
        '
        'nudrbMonthlyTheMonth
        '
        Me.nudrbMonthlyTheMonth.Location = New System.Drawing.Point(310, 45)
        Me.nudrbMonthlyTheMonth.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudrbMonthlyTheMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudrbMonthlyTheMonth.Name = "nudrbMonthlyTheMonth"
        Me.nudrbMonthlyTheMonth.Size = New System.Drawing.Size(47, 20)
        Me.nudrbMonthlyTheMonth.TabIndex = 16
        Me.nudrbMonthlyTheMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudMonthlyDay
        '
        Me.nudMonthlyDay.Location = New System.Drawing.Point(56, 8)
        Me.nudMonthlyDay.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudMonthlyDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMonthlyDay.Name = "nudMonthlyDay"
        Me.nudMonthlyDay.Size = New System.Drawing.Size(57, 20)
        Me.nudMonthlyDay.TabIndex = 15
        Me.nudMonthlyDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudrbMonthlyMonth
        '
        Me.nudrbMonthlyMonth.Location = New System.Drawing.Point(183, 8)
        Me.nudrbMonthlyMonth.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudrbMonthlyMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudrbMonthlyMonth.Name = "nudrbMonthlyMonth"
        Me.nudrbMonthlyMonth.Size = New System.Drawing.Size(57, 20)
        Me.nudrbMonthlyMonth.TabIndex = 14
        Me.nudrbMonthlyMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(366, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 13)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "mois(s)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(246, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "de chaque"
        '
        'cbRequencyDay
        '
        Me.cbRequencyDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRequencyDay.FormattingEnabled = True
        Me.cbRequencyDay.Location = New System.Drawing.Point(157, 42)
        Me.cbRequencyDay.Name = "cbRequencyDay"
        Me.cbRequencyDay.Size = New System.Drawing.Size(83, 21)
        Me.cbRequencyDay.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(246, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "mois(s)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(119, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "de chaque"
        '
        'cbMonthlyPart
        '
        Me.cbMonthlyPart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonthlyPart.FormattingEnabled = True
        Me.cbMonthlyPart.Location = New System.Drawing.Point(56, 42)
        Me.cbMonthlyPart.Name = "cbMonthlyPart"
        Me.cbMonthlyPart.Size = New System.Drawing.Size(86, 21)
        Me.cbMonthlyPart.TabIndex = 5
        '
        'rbrbMonthlyThe
        '
        Me.rbrbMonthlyThe.AutoSize = True
        Me.rbrbMonthlyThe.Location = New System.Drawing.Point(6, 43)
        Me.rbrbMonthlyThe.Name = "rbrbMonthlyThe"
        Me.rbrbMonthlyThe.Size = New System.Drawing.Size(37, 17)
        Me.rbrbMonthlyThe.TabIndex = 3
        Me.rbrbMonthlyThe.Text = "Le"
        Me.rbrbMonthlyThe.UseVisualStyleBackColor = True
        '
        'rbMonthlyDay
        '
        Me.rbMonthlyDay.AutoSize = True
        Me.rbMonthlyDay.Checked = True
        Me.rbMonthlyDay.Location = New System.Drawing.Point(6, 8)
        Me.rbMonthlyDay.Name = "rbMonthlyDay"
        Me.rbMonthlyDay.Size = New System.Drawing.Size(53, 17)
        Me.rbMonthlyDay.TabIndex = 2
        Me.rbMonthlyDay.TabStop = True
        Me.rbMonthlyDay.Text = "Jours:"
        Me.rbMonthlyDay.UseVisualStyleBackColor = True
        '
        'rbOccurOnce
        '
        Me.rbOccurOnce.AutoSize = True
        Me.rbOccurOnce.Location = New System.Drawing.Point(23, 19)
        Me.rbOccurOnce.Name = "rbOccurOnce"
        Me.rbOccurOnce.Size = New System.Drawing.Size(101, 17)
        Me.rbOccurOnce.TabIndex = 3
        Me.rbOccurOnce.Text = "Occurs once at:"
        Me.rbOccurOnce.UseVisualStyleBackColor = True
        '
        'dtOccurOnce
        '
        Me.dtOccurOnce.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtOccurOnce.Location = New System.Drawing.Point(126, 19)
        Me.dtOccurOnce.Name = "dtOccurOnce"
        Me.dtOccurOnce.ShowUpDown = True
        Me.dtOccurOnce.Size = New System.Drawing.Size(129, 20)
        Me.dtOccurOnce.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(263, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Starting at:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(263, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Ending at:"
        '
        'dtOccurStart
        '
        Me.dtOccurStart.CustomFormat = ""
        Me.dtOccurStart.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtOccurStart.Location = New System.Drawing.Point(327, 42)
        Me.dtOccurStart.Name = "dtOccurStart"
        Me.dtOccurStart.ShowUpDown = True
        Me.dtOccurStart.Size = New System.Drawing.Size(99, 20)
        Me.dtOccurStart.TabIndex = 7
        '
        'dtOccurEnd
        '
        Me.dtOccurEnd.CustomFormat = ""
        Me.dtOccurEnd.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtOccurEnd.Location = New System.Drawing.Point(327, 68)
        Me.dtOccurEnd.Name = "dtOccurEnd"
        Me.dtOccurEnd.ShowUpDown = True
        Me.dtOccurEnd.Size = New System.Drawing.Size(99, 20)
        Me.dtOccurEnd.TabIndex = 8
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSummary)
        Me.GroupBox2.Location = New System.Drawing.Point(25, 364)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(481, 100)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Description"
        '
        'txtSummary
        '
        Me.txtSummary.Location = New System.Drawing.Point(13, 22)
        Me.txtSummary.Multiline = True
        Me.txtSummary.Name = "txtSummary"
        Me.txtSummary.Size = New System.Drawing.Size(436, 66)
        Me.txtSummary.TabIndex = 0
        '
        'gbDailyFrequency
        '
        Me.gbDailyFrequency.Controls.Add(Me.nudOccurEvery)
        Me.gbDailyFrequency.Controls.Add(Me.dtOccurEnd)
        Me.gbDailyFrequency.Controls.Add(Me.cbDailyFrequencyTime)
        Me.gbDailyFrequency.Controls.Add(Me.Label8)
        Me.gbDailyFrequency.Controls.Add(Me.dtOccurStart)
        Me.gbDailyFrequency.Controls.Add(Me.Label7)
        Me.gbDailyFrequency.Controls.Add(Me.rbOccurEvery)
        Me.gbDailyFrequency.Controls.Add(Me.rbOccurOnce)
        Me.gbDailyFrequency.Controls.Add(Me.dtOccurOnce)
        Me.gbDailyFrequency.Location = New System.Drawing.Point(25, 134)
        Me.gbDailyFrequency.Name = "gbDailyFrequency"
        Me.gbDailyFrequency.Size = New System.Drawing.Size(481, 102)
        Me.gbDailyFrequency.TabIndex = 11
        Me.gbDailyFrequency.TabStop = False
        Me.gbDailyFrequency.Text = "Daily frequency"
        '
        'nudOccurEvery
        '
        Me.nudOccurEvery.Location = New System.Drawing.Point(119, 42)
        Me.nudOccurEvery.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudOccurEvery.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudOccurEvery.Name = "nudOccurEvery"
        Me.nudOccurEvery.Size = New System.Drawing.Size(57, 20)
        Me.nudOccurEvery.TabIndex = 16
        Me.nudOccurEvery.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbDailyFrequencyTime
        '
        Me.cbDailyFrequencyTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDailyFrequencyTime.FormattingEnabled = True
        Me.cbDailyFrequencyTime.Location = New System.Drawing.Point(186, 41)
        Me.cbDailyFrequencyTime.Name = "cbDailyFrequencyTime"
        Me.cbDailyFrequencyTime.Size = New System.Drawing.Size(71, 21)
        Me.cbDailyFrequencyTime.TabIndex = 7
        '
        'rbOccurEvery
        '
        Me.rbOccurEvery.AutoSize = True
        Me.rbOccurEvery.Checked = True
        Me.rbOccurEvery.Location = New System.Drawing.Point(23, 42)
        Me.rbOccurEvery.Name = "rbOccurEvery"
        Me.rbOccurEvery.Size = New System.Drawing.Size(91, 17)
        Me.rbOccurEvery.TabIndex = 5
        Me.rbOccurEvery.TabStop = True
        Me.rbOccurEvery.Text = "Occurs every:"
        Me.rbOccurEvery.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(431, 470)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 12
        Me.btnOk.Text = "Fermé"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(335, 470)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Annulé"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'pnlOneTime
        '
        Me.pnlOneTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOneTime.Controls.Add(Me.Label1)
        Me.pnlOneTime.Controls.Add(Me.dtStart)
        Me.pnlOneTime.Location = New System.Drawing.Point(523, 274)
        Me.pnlOneTime.Name = "pnlOneTime"
        Me.pnlOneTime.Size = New System.Drawing.Size(410, 100)
        Me.pnlOneTime.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Commence le:"
        '
        'frmSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(987, 500)
        Me.Controls.Add(Me.pnlOneTime)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gbDailyFrequency)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.pnlMonthly)
        Me.Controls.Add(Me.pnlWeekly)
        Me.Controls.Add(Me.pnlDaily)
        Me.Controls.Add(Me.rbMonthly)
        Me.Controls.Add(Me.rbWeekly)
        Me.Controls.Add(Me.rbDaily)
        Me.Controls.Add(Me.rbOneTime)
        Me.Controls.Add(Me.gbDuration)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSchedule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Planificateur"
        Me.gbDuration.ResumeLayout(False)
        Me.gbDuration.PerformLayout()
        Me.pnlDaily.ResumeLayout(False)
        Me.pnlDaily.PerformLayout()
        CType(Me.nudDailyRecur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWeekly.ResumeLayout(False)
        Me.pnlWeekly.PerformLayout()
        CType(Me.nudWeeklyRecur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMonthly.ResumeLayout(False)
        Me.pnlMonthly.PerformLayout()
        CType(Me.nudrbMonthlyTheMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMonthlyDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudrbMonthlyMonth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbDailyFrequency.ResumeLayout(False)
        Me.gbDailyFrequency.PerformLayout()
        CType(Me.nudOccurEvery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOneTime.ResumeLayout(False)
        Me.pnlOneTime.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbDuration As System.Windows.Forms.GroupBox
    Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents rbOneTime As System.Windows.Forms.RadioButton
    Friend WithEvents rbDaily As System.Windows.Forms.RadioButton
    Friend WithEvents rbWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents rbMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents pnlDaily As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlWeekly As System.Windows.Forms.Panel
    Friend WithEvents chkSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents chkFriday As System.Windows.Forms.CheckBox
    Friend WithEvents chkThursday As System.Windows.Forms.CheckBox
    Friend WithEvents chkWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonday As System.Windows.Forms.CheckBox
    Friend WithEvents chkSunday As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbNoDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbDurationEnd As System.Windows.Forms.RadioButton
    Friend WithEvents dtDurationEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlMonthly As System.Windows.Forms.Panel
    Friend WithEvents cbMonthlyPart As System.Windows.Forms.ComboBox
    Friend WithEvents rbrbMonthlyThe As System.Windows.Forms.RadioButton
    Friend WithEvents rbMonthlyDay As System.Windows.Forms.RadioButton
    Friend WithEvents rbOccurOnce As System.Windows.Forms.RadioButton
    Friend WithEvents dtOccurOnce As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtOccurStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtOccurEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSummary As System.Windows.Forms.TextBox
    Friend WithEvents gbDailyFrequency As System.Windows.Forms.GroupBox
    Friend WithEvents cbDailyFrequencyTime As System.Windows.Forms.ComboBox
    Friend WithEvents rbOccurEvery As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbRequencyDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents nudDailyRecur As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWeeklyRecur As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudrbMonthlyTheMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMonthlyDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudrbMonthlyMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudOccurEvery As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtDurationStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlOneTime As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMessageWeekly As System.Windows.Forms.Label
    Friend WithEvents lblMessageDuration As System.Windows.Forms.Label

End Class
