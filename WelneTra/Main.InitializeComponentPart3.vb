Partial Public Class Main
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.ComboBox_PD_HSA_DeductibleCoinsurance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_PD_HSA_DeductibleCoinsurance.Location = New System.Drawing.Point(8, 92)
        Me.ComboBox_PD_HSA_DeductibleCoinsurance.MaxDropDownItems = 9
        Me.ComboBox_PD_HSA_DeductibleCoinsurance.Name = "ComboBox_PD_HSA_DeductibleCoinsurance"
        Me.ComboBox_PD_HSA_DeductibleCoinsurance.Size = New System.Drawing.Size(136, 22)
        Me.ComboBox_PD_HSA_DeductibleCoinsurance.TabIndex = 5
        '
        'Button_PD_NetworkInfo
        '
        Me.Button_PD_NetworkInfo.AutoSize = True
        Me.Button_PD_NetworkInfo.Enabled = False
        Me.Button_PD_NetworkInfo.FlatAppearance.BorderSize = 0
        Me.Button_PD_NetworkInfo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button_PD_NetworkInfo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button_PD_NetworkInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_PD_NetworkInfo.ForeColor = System.Drawing.Color.Transparent
        Me.Button_PD_NetworkInfo.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Button_PD_NetworkInfo.ImageIndex = 15
        Me.Button_PD_NetworkInfo.ImageList = Me.ImageList_16x16
        Me.Button_PD_NetworkInfo.Location = New System.Drawing.Point(55, 111)
        Me.Button_PD_NetworkInfo.Name = "Button_PD_NetworkInfo"
        Me.Button_PD_NetworkInfo.Size = New System.Drawing.Size(28, 24)
        Me.Button_PD_NetworkInfo.TabIndex = 10
        '
        'TabControl_BQCQ
        '
        Me.TabControl_BQCQ.Controls.Add(Me.TabPage_BQCQ_BasicQuote)
        Me.TabControl_BQCQ.Controls.Add(Me.TabPage_BQCQ_ChildQuote)
        Me.TabControl_BQCQ.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl_BQCQ.ItemSize = New System.Drawing.Size(110, 19)
        Me.TabControl_BQCQ.Location = New System.Drawing.Point(260, 4)
        Me.TabControl_BQCQ.Name = "TabControl_BQCQ"
        Me.TabControl_BQCQ.SelectedIndex = 0
        Me.TabControl_BQCQ.ShowToolTips = True
        Me.TabControl_BQCQ.Size = New System.Drawing.Size(528, 117)
        Me.TabControl_BQCQ.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl_BQCQ.TabIndex = 10
        '
        'TabPage_BQCQ_BasicQuote
        '
        Me.TabPage_BQCQ_BasicQuote.BackColor = System.Drawing.Color.Transparent
        Me.TabPage_BQCQ_BasicQuote.Controls.Add(Me.GroupBox_BQCQ_Dependents)
        Me.TabPage_BQCQ_BasicQuote.Controls.Add(Me.GroupBox_BQ)
        Me.TabPage_BQCQ_BasicQuote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage_BQCQ_BasicQuote.Location = New System.Drawing.Point(4, 23)
        Me.TabPage_BQCQ_BasicQuote.Name = "TabPage_BQCQ_BasicQuote"
        Me.TabPage_BQCQ_BasicQuote.Size = New System.Drawing.Size(520, 90)
        Me.TabPage_BQCQ_BasicQuote.TabIndex = 0
        Me.TabPage_BQCQ_BasicQuote.Text = "Basic Quote"
        Me.TabPage_BQCQ_BasicQuote.ToolTipText = "Click here for Basic Quote"
        Me.TabPage_BQCQ_BasicQuote.UseVisualStyleBackColor = True
        '
        'GroupBox_BQCQ_Dependents
        '
        Me.GroupBox_BQCQ_Dependents.Controls.Add(Me.Button_BQ_DepRateUp_Open)
        Me.GroupBox_BQCQ_Dependents.Controls.Add(Me.TextBox_BQ_DepCnt)
        Me.GroupBox_BQCQ_Dependents.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_BQCQ_Dependents.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_BQCQ_Dependents.Location = New System.Drawing.Point(428, 0)
        Me.GroupBox_BQCQ_Dependents.Name = "GroupBox_BQCQ_Dependents"
        Me.GroupBox_BQCQ_Dependents.Size = New System.Drawing.Size(88, 84)
        Me.GroupBox_BQCQ_Dependents.TabIndex = 26
        Me.GroupBox_BQCQ_Dependents.TabStop = False
        Me.GroupBox_BQCQ_Dependents.Text = "Children"
        '
        'Button_BQ_DepRateUp_Open
        '
        Me.Button_BQ_DepRateUp_Open.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_BQ_DepRateUp_Open.Enabled = False
        Me.Button_BQ_DepRateUp_Open.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_BQ_DepRateUp_Open.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_BQ_DepRateUp_Open.Location = New System.Drawing.Point(7, 60)
        Me.Button_BQ_DepRateUp_Open.Name = "Button_BQ_DepRateUp_Open"
        Me.Button_BQ_DepRateUp_Open.Size = New System.Drawing.Size(75, 18)
        Me.Button_BQ_DepRateUp_Open.TabIndex = 8
        Me.Button_BQ_DepRateUp_Open.Text = "Rate Up..."
        '
        'TextBox_BQ_DepCnt
        '
        Me.TextBox_BQ_DepCnt.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_BQ_DepCnt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_DepCnt.Location = New System.Drawing.Point(28, 32)
        Me.TextBox_BQ_DepCnt.MaxLength = 2
        Me.TextBox_BQ_DepCnt.Name = "TextBox_BQ_DepCnt"
        Me.TextBox_BQ_DepCnt.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_DepCnt.TabIndex = 7
        Me.TextBox_BQ_DepCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox_BQ
        '
        Me.GroupBox_BQ.Controls.Add(Me.TextBox_BQ_SpsAge)
        Me.GroupBox_BQ.Controls.Add(Me.TextBox_BQ_AppAge)
        Me.GroupBox_BQ.Controls.Add(Me.ComboBox_BQ_SpsSex)
        Me.GroupBox_BQ.Controls.Add(Me.Label_BQ_Gender)
        Me.GroupBox_BQ.Controls.Add(Me.ComboBox_BQ_AppSex)
        Me.GroupBox_BQ.Controls.Add(Me.Label_BQ_Age)
        Me.GroupBox_BQ.Controls.Add(Me.Label_BQ_SpsSex)
        Me.GroupBox_BQ.Controls.Add(Me.Label_BQ_AppSex)
        Me.GroupBox_BQ.Controls.Add(Me.DateTimePicker_BQ_AppDob)
        Me.GroupBox_BQ.Controls.Add(Me.TextBox_BQ_AppRateUp)
        Me.GroupBox_BQ.Controls.Add(Me.TextBox_BQ_SpsRateUp)
        Me.GroupBox_BQ.Controls.Add(Me.ComboBox_BQ_SpsType)
        Me.GroupBox_BQ.Controls.Add(Me.ComboBox_BQ_AppType)
        Me.GroupBox_BQ.Controls.Add(Me.Label_BQ_Type)
        Me.GroupBox_BQ.Controls.Add(Me.DateTimePicker_BQ_SpsDob)
        Me.GroupBox_BQ.Controls.Add(Me.Label_BQ_DateOfBirth)
        Me.GroupBox_BQ.Controls.Add(Me.Label_BQ_SpsRateUp)
        Me.GroupBox_BQ.Controls.Add(Me.Label_BQ_AppRateUp)
        Me.GroupBox_BQ.Controls.Add(Me.Label_BQ_RateUp)
        Me.GroupBox_BQ.Controls.Add(Me.ComboBox_BQ_SpsTob)
        Me.GroupBox_BQ.Controls.Add(Me.ComboBox_BQ_AppTob)
        Me.GroupBox_BQ.Controls.Add(Me.Label_BQ_Tobacco)
        Me.GroupBox_BQ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_BQ.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox_BQ.Name = "GroupBox_BQ"
        Me.GroupBox_BQ.Size = New System.Drawing.Size(424, 84)
        Me.GroupBox_BQ.TabIndex = 25
        Me.GroupBox_BQ.TabStop = False
        Me.GroupBox_BQ.Text = "Applicant Information"
        '
        'TextBox_BQ_SpsAge
        '
        Me.TextBox_BQ_SpsAge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_SpsAge.Location = New System.Drawing.Point(52, 56)
        Me.TextBox_BQ_SpsAge.MaxLength = 2
        Me.TextBox_BQ_SpsAge.Name = "TextBox_BQ_SpsAge"
        Me.TextBox_BQ_SpsAge.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_SpsAge.TabIndex = 8
        Me.TextBox_BQ_SpsAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_BQ_AppAge
        '
        Me.TextBox_BQ_AppAge.BackColor = System.Drawing.Color.LightYellow
        Me.TextBox_BQ_AppAge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_AppAge.Location = New System.Drawing.Point(52, 32)
        Me.TextBox_BQ_AppAge.MaxLength = 2
        Me.TextBox_BQ_AppAge.Name = "TextBox_BQ_AppAge"
        Me.TextBox_BQ_AppAge.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_AppAge.TabIndex = 1
        Me.TextBox_BQ_AppAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox_BQ_SpsSex
        '
        Me.ComboBox_BQ_SpsSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_BQ_SpsSex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_BQ_SpsSex.Location = New System.Drawing.Point(184, 56)
        Me.ComboBox_BQ_SpsSex.MaxDropDownItems = 3
        Me.ComboBox_BQ_SpsSex.Name = "ComboBox_BQ_SpsSex"
        Me.ComboBox_BQ_SpsSex.Size = New System.Drawing.Size(40, 22)
        Me.ComboBox_BQ_SpsSex.TabIndex = 10
        '
        'Label_BQ_Gender
        '
        Me.Label_BQ_Gender.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_Gender.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_Gender.Location = New System.Drawing.Point(180, 16)
        Me.Label_BQ_Gender.Name = "Label_BQ_Gender"
        Me.Label_BQ_Gender.Size = New System.Drawing.Size(48, 16)
        Me.Label_BQ_Gender.TabIndex = 6
        Me.Label_BQ_Gender.Text = "Gender"
        Me.Label_BQ_Gender.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ComboBox_BQ_AppSex
        '
        Me.ComboBox_BQ_AppSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_BQ_AppSex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_BQ_AppSex.Location = New System.Drawing.Point(184, 32)
        Me.ComboBox_BQ_AppSex.MaxDropDownItems = 2
        Me.ComboBox_BQ_AppSex.Name = "ComboBox_BQ_AppSex"
        Me.ComboBox_BQ_AppSex.Size = New System.Drawing.Size(40, 22)
        Me.ComboBox_BQ_AppSex.TabIndex = 3
        '
        'Label_BQ_Age
        '
        Me.Label_BQ_Age.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_Age.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_Age.Location = New System.Drawing.Point(48, 16)
        Me.Label_BQ_Age.Name = "Label_BQ_Age"
        Me.Label_BQ_Age.Size = New System.Drawing.Size(32, 16)
        Me.Label_BQ_Age.TabIndex = 2
        Me.Label_BQ_Age.Text = "Age"
        Me.Label_BQ_Age.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label_BQ_SpsSex
        '
        Me.Label_BQ_SpsSex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_SpsSex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_SpsSex.Location = New System.Drawing.Point(8, 56)
        Me.Label_BQ_SpsSex.Name = "Label_BQ_SpsSex"
        Me.Label_BQ_SpsSex.Size = New System.Drawing.Size(48, 24)
        Me.Label_BQ_SpsSex.TabIndex = 1
        Me.Label_BQ_SpsSex.Text = "Spouse"
        '
        'Label_BQ_AppSex
        '
        Me.Label_BQ_AppSex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_AppSex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_AppSex.Location = New System.Drawing.Point(8, 32)
        Me.Label_BQ_AppSex.Name = "Label_BQ_AppSex"
        Me.Label_BQ_AppSex.Size = New System.Drawing.Size(48, 24)
        Me.Label_BQ_AppSex.TabIndex = 0
        Me.Label_BQ_AppSex.Text = "Primary"
        '
        'DateTimePicker_BQ_AppDob
        '
        Me.DateTimePicker_BQ_AppDob.CalendarFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker_BQ_AppDob.CalendarTitleBackColor = System.Drawing.SystemColors.Desktop
        Me.DateTimePicker_BQ_AppDob.CustomFormat = "MM/dd/yyyy"
        Me.DateTimePicker_BQ_AppDob.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker_BQ_AppDob.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker_BQ_AppDob.Location = New System.Drawing.Point(92, 32)
        Me.DateTimePicker_BQ_AppDob.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker_BQ_AppDob.Name = "DateTimePicker_BQ_AppDob"
        Me.DateTimePicker_BQ_AppDob.ShowUpDown = True
        Me.DateTimePicker_BQ_AppDob.Size = New System.Drawing.Size(84, 20)
        Me.DateTimePicker_BQ_AppDob.TabIndex = 2
        Me.DateTimePicker_BQ_AppDob.Value = New Date(2008, 1, 1, 0, 0, 0, 0)
        '
        'TextBox_BQ_AppRateUp
        '
        Me.TextBox_BQ_AppRateUp.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_BQ_AppRateUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_AppRateUp.Location = New System.Drawing.Point(288, 32)
        Me.TextBox_BQ_AppRateUp.MaxLength = 3
        Me.TextBox_BQ_AppRateUp.Name = "TextBox_BQ_AppRateUp"
        Me.TextBox_BQ_AppRateUp.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_AppRateUp.TabIndex = 5
        Me.TextBox_BQ_AppRateUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_BQ_SpsRateUp
        '
        Me.TextBox_BQ_SpsRateUp.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox_BQ_SpsRateUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_SpsRateUp.Location = New System.Drawing.Point(288, 56)
        Me.TextBox_BQ_SpsRateUp.MaxLength = 3
        Me.TextBox_BQ_SpsRateUp.Name = "TextBox_BQ_SpsRateUp"
        Me.TextBox_BQ_SpsRateUp.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_SpsRateUp.TabIndex = 12
        Me.TextBox_BQ_SpsRateUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox_BQ_SpsType
        '
        Me.ComboBox_BQ_SpsType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_BQ_SpsType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_BQ_SpsType.Location = New System.Drawing.Point(340, 56)
        Me.ComboBox_BQ_SpsType.MaxDropDownItems = 2
        Me.ComboBox_BQ_SpsType.Name = "ComboBox_BQ_SpsType"
        Me.ComboBox_BQ_SpsType.Size = New System.Drawing.Size(76, 22)
        Me.ComboBox_BQ_SpsType.TabIndex = 13
        '
        'ComboBox_BQ_AppType
        '
        Me.ComboBox_BQ_AppType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_BQ_AppType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_BQ_AppType.Location = New System.Drawing.Point(340, 32)
        Me.ComboBox_BQ_AppType.MaxDropDownItems = 2
        Me.ComboBox_BQ_AppType.Name = "ComboBox_BQ_AppType"
        Me.ComboBox_BQ_AppType.Size = New System.Drawing.Size(76, 22)
        Me.ComboBox_BQ_AppType.TabIndex = 6
        '
        'Label_BQ_Type
        '
        Me.Label_BQ_Type.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_Type.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_Type.Location = New System.Drawing.Point(336, 16)
        Me.Label_BQ_Type.Name = "Label_BQ_Type"
        Me.Label_BQ_Type.Size = New System.Drawing.Size(57, 16)
        Me.Label_BQ_Type.TabIndex = 20
        Me.Label_BQ_Type.Text = "Risk Class"
        Me.Label_BQ_Type.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'DateTimePicker_BQ_SpsDob
        '
        Me.DateTimePicker_BQ_SpsDob.CalendarFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker_BQ_SpsDob.CalendarTitleBackColor = System.Drawing.SystemColors.Desktop
        Me.DateTimePicker_BQ_SpsDob.CustomFormat = "MM/dd/yyyy"
        Me.DateTimePicker_BQ_SpsDob.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker_BQ_SpsDob.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker_BQ_SpsDob.Location = New System.Drawing.Point(92, 56)
        Me.DateTimePicker_BQ_SpsDob.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker_BQ_SpsDob.Name = "DateTimePicker_BQ_SpsDob"
        Me.DateTimePicker_BQ_SpsDob.ShowUpDown = True
        Me.DateTimePicker_BQ_SpsDob.Size = New System.Drawing.Size(84, 20)
        Me.DateTimePicker_BQ_SpsDob.TabIndex = 9
        Me.DateTimePicker_BQ_SpsDob.Value = New Date(2008, 1, 1, 0, 0, 0, 0)
        '
        'Label_BQ_DateOfBirth
        '
        Me.Label_BQ_DateOfBirth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DateOfBirth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DateOfBirth.Location = New System.Drawing.Point(88, 16)
        Me.Label_BQ_DateOfBirth.Name = "Label_BQ_DateOfBirth"
        Me.Label_BQ_DateOfBirth.Size = New System.Drawing.Size(72, 16)
        Me.Label_BQ_DateOfBirth.TabIndex = 18
        Me.Label_BQ_DateOfBirth.Text = "Date of Birth"
        Me.Label_BQ_DateOfBirth.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label_BQ_SpsRateUp
        '
        Me.Label_BQ_SpsRateUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_SpsRateUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_SpsRateUp.Location = New System.Drawing.Point(320, 54)
        Me.Label_BQ_SpsRateUp.Name = "Label_BQ_SpsRateUp"
        Me.Label_BQ_SpsRateUp.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_SpsRateUp.TabIndex = 15
        Me.Label_BQ_SpsRateUp.Text = "%"
        Me.Label_BQ_SpsRateUp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_BQ_AppRateUp
        '
        Me.Label_BQ_AppRateUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_AppRateUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_AppRateUp.Location = New System.Drawing.Point(320, 30)
        Me.Label_BQ_AppRateUp.Name = "Label_BQ_AppRateUp"
        Me.Label_BQ_AppRateUp.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_AppRateUp.TabIndex = 13
        Me.Label_BQ_AppRateUp.Text = "%"
        Me.Label_BQ_AppRateUp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_BQ_RateUp
        '
        Me.Label_BQ_RateUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_RateUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_RateUp.Location = New System.Drawing.Point(284, 16)
        Me.Label_BQ_RateUp.Name = "Label_BQ_RateUp"
        Me.Label_BQ_RateUp.Size = New System.Drawing.Size(48, 16)
        Me.Label_BQ_RateUp.TabIndex = 11
        Me.Label_BQ_RateUp.Text = "Rate Up"
        Me.Label_BQ_RateUp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ComboBox_BQ_SpsTob
        '
        Me.ComboBox_BQ_SpsTob.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_BQ_SpsTob.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_BQ_SpsTob.Location = New System.Drawing.Point(236, 56)
        Me.ComboBox_BQ_SpsTob.MaxDropDownItems = 2
        Me.ComboBox_BQ_SpsTob.Name = "ComboBox_BQ_SpsTob"
        Me.ComboBox_BQ_SpsTob.Size = New System.Drawing.Size(40, 22)
        Me.ComboBox_BQ_SpsTob.TabIndex = 11
        '
        'ComboBox_BQ_AppTob
        '
        Me.ComboBox_BQ_AppTob.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_BQ_AppTob.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_BQ_AppTob.Location = New System.Drawing.Point(236, 32)
        Me.ComboBox_BQ_AppTob.MaxDropDownItems = 2
        Me.ComboBox_BQ_AppTob.Name = "ComboBox_BQ_AppTob"
        Me.ComboBox_BQ_AppTob.Size = New System.Drawing.Size(40, 22)
        Me.ComboBox_BQ_AppTob.TabIndex = 4
        '
        'Label_BQ_Tobacco
        '
        Me.Label_BQ_Tobacco.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_Tobacco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_Tobacco.Location = New System.Drawing.Point(232, 16)
        Me.Label_BQ_Tobacco.Name = "Label_BQ_Tobacco"
        Me.Label_BQ_Tobacco.Size = New System.Drawing.Size(54, 16)
        Me.Label_BQ_Tobacco.TabIndex = 8
        Me.Label_BQ_Tobacco.Text = "Tobacco"
        Me.Label_BQ_Tobacco.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabPage_BQCQ_ChildQuote
        '
        Me.TabPage_BQCQ_ChildQuote.BackColor = System.Drawing.Color.Transparent
        Me.TabPage_BQCQ_ChildQuote.Controls.Add(Me.GroupBox_CQ)
        Me.TabPage_BQCQ_ChildQuote.Location = New System.Drawing.Point(4, 23)
        Me.TabPage_BQCQ_ChildQuote.Name = "TabPage_BQCQ_ChildQuote"
        Me.TabPage_BQCQ_ChildQuote.Size = New System.Drawing.Size(520, 90)
        Me.TabPage_BQCQ_ChildQuote.TabIndex = 1
        Me.TabPage_BQCQ_ChildQuote.Text = "Child-Only Quote"
        Me.TabPage_BQCQ_ChildQuote.ToolTipText = "Click here for Child Quote"
        Me.TabPage_BQCQ_ChildQuote.UseVisualStyleBackColor = True
        Me.TabPage_BQCQ_ChildQuote.Visible = False
        '
        'GroupBox_CQ
        '
        Me.GroupBox_CQ.Controls.Add(Me.ComboBox_CQ_DepSex)
        Me.GroupBox_CQ.Controls.Add(Me.Label_CQ_DepRateUp)
        Me.GroupBox_CQ.Controls.Add(Me.Label_CQ_DepSex)
        Me.GroupBox_CQ.Controls.Add(Me.TextBox_CQ_DepRateUp)
        Me.GroupBox_CQ.Controls.Add(Me.ComboBox_CQ_DepType)
        Me.GroupBox_CQ.Controls.Add(Me.Label_CQ_DepRateUpP)
        Me.GroupBox_CQ.Controls.Add(Me.ComboBox_CQ_DepTob)
        Me.GroupBox_CQ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_CQ.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox_CQ.Name = "GroupBox_CQ"
        Me.GroupBox_CQ.Size = New System.Drawing.Size(424, 84)
        Me.GroupBox_CQ.TabIndex = 26
        Me.GroupBox_CQ.TabStop = False
        Me.GroupBox_CQ.Text = "Applicant Information"
        '
        'ComboBox_CQ_DepSex
        '
        Me.ComboBox_CQ_DepSex.BackColor = System.Drawing.Color.LightYellow
        Me.ComboBox_CQ_DepSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CQ_DepSex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_CQ_DepSex.Location = New System.Drawing.Point(226, 30)
        Me.ComboBox_CQ_DepSex.Name = "ComboBox_CQ_DepSex"
        Me.ComboBox_CQ_DepSex.Size = New System.Drawing.Size(40, 22)
        Me.ComboBox_CQ_DepSex.TabIndex = 14
        '
        'Label_CQ_DepRateUp
        '
        Me.Label_CQ_DepRateUp.AutoSize = True
        Me.Label_CQ_DepRateUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CQ_DepRateUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CQ_DepRateUp.Location = New System.Drawing.Point(8, 59)
        Me.Label_CQ_DepRateUp.Name = "Label_CQ_DepRateUp"
        Me.Label_CQ_DepRateUp.Size = New System.Drawing.Size(209, 14)
        Me.Label_CQ_DepRateUp.TabIndex = 24
        Me.Label_CQ_DepRateUp.Text = "Enter rate up of youngest applicant, if any"
        '
        'Label_CQ_DepSex
        '
        Me.Label_CQ_DepSex.AutoSize = True
        Me.Label_CQ_DepSex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CQ_DepSex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CQ_DepSex.Location = New System.Drawing.Point(8, 32)
        Me.Label_CQ_DepSex.Name = "Label_CQ_DepSex"
        Me.Label_CQ_DepSex.Size = New System.Drawing.Size(181, 14)
        Me.Label_CQ_DepSex.TabIndex = 23
        Me.Label_CQ_DepSex.Text = "Select gender of youngest applicant"
        '
        'TextBox_CQ_DepRateUp
        '
        Me.TextBox_CQ_DepRateUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CQ_DepRateUp.Location = New System.Drawing.Point(226, 58)
        Me.TextBox_CQ_DepRateUp.MaxLength = 3
        Me.TextBox_CQ_DepRateUp.Name = "TextBox_CQ_DepRateUp"
        Me.TextBox_CQ_DepRateUp.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_CQ_DepRateUp.TabIndex = 16
        Me.TextBox_CQ_DepRateUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox_CQ_DepType
        '
        Me.ComboBox_CQ_DepType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CQ_DepType.Enabled = False
        Me.ComboBox_CQ_DepType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_CQ_DepType.Location = New System.Drawing.Point(340, 32)
        Me.ComboBox_CQ_DepType.MaxDropDownItems = 2
        Me.ComboBox_CQ_DepType.Name = "ComboBox_CQ_DepType"
        Me.ComboBox_CQ_DepType.Size = New System.Drawing.Size(76, 22)
        Me.ComboBox_CQ_DepType.TabIndex = 17
        Me.ComboBox_CQ_DepType.Visible = False
        '
        'Label_CQ_DepRateUpP
        '
        Me.Label_CQ_DepRateUpP.BackColor = System.Drawing.Color.Transparent
        Me.Label_CQ_DepRateUpP.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CQ_DepRateUpP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CQ_DepRateUpP.Location = New System.Drawing.Point(258, 56)
        Me.Label_CQ_DepRateUpP.Name = "Label_CQ_DepRateUpP"
        Me.Label_CQ_DepRateUpP.Size = New System.Drawing.Size(16, 24)
        Me.Label_CQ_DepRateUpP.TabIndex = 17
        Me.Label_CQ_DepRateUpP.Text = "%"
        Me.Label_CQ_DepRateUpP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox_CQ_DepTob
        '
        Me.ComboBox_CQ_DepTob.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CQ_DepTob.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_CQ_DepTob.Location = New System.Drawing.Point(340, 58)
        Me.ComboBox_CQ_DepTob.Name = "ComboBox_CQ_DepTob"
        Me.ComboBox_CQ_DepTob.Size = New System.Drawing.Size(40, 22)
        Me.ComboBox_CQ_DepTob.TabIndex = 15
        Me.ComboBox_CQ_DepTob.Visible = False
        '
        'TabControl_QMA
        '
        Me.TabControl_QMA.Controls.Add(Me.TabPage_QMA_Quote)
        Me.TabControl_QMA.Controls.Add(Me.TabPage_QMA_Matrix)
        Me.TabControl_QMA.Controls.Add(Me.TabPage_QMA_Applicant)
        Me.TabControl_QMA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl_QMA.ItemSize = New System.Drawing.Size(82, 19)
        Me.TabControl_QMA.Location = New System.Drawing.Point(6, 284)
        Me.TabControl_QMA.Name = "TabControl_QMA"
        Me.TabControl_QMA.SelectedIndex = 0
        Me.TabControl_QMA.Size = New System.Drawing.Size(782, 256)
        Me.TabControl_QMA.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl_QMA.TabIndex = 14
        '
        'TabPage_QMA_Quote
        '
        Me.TabPage_QMA_Quote.Controls.Add(Me.Table_Quote)
        Me.TabPage_QMA_Quote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage_QMA_Quote.Location = New System.Drawing.Point(4, 23)
        Me.TabPage_QMA_Quote.Name = "TabPage_QMA_Quote"
        Me.TabPage_QMA_Quote.Size = New System.Drawing.Size(774, 229)
        Me.TabPage_QMA_Quote.TabIndex = 0
        Me.TabPage_QMA_Quote.Text = "Single Plan"
        Me.TabPage_QMA_Quote.UseVisualStyleBackColor = True
        '
        'Table_Quote
        '
        Me.Table_Quote.AllowSelection = False
        Me.Table_Quote.AlternatingRowColor = System.Drawing.Color.AliceBlue
        Me.Table_Quote.ColumnModel = Me.ColumnModel_Quote
        Me.Table_Quote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Quote.GridColor = System.Drawing.Color.SteelBlue
        Me.Table_Quote.GridLines = XPTable.Models.GridLines.Columns
        Me.Table_Quote.GridLineStyle = XPTable.Models.GridLineStyle.Dot
        Me.Table_Quote.HeaderFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Quote.Location = New System.Drawing.Point(4, 6)
        Me.Table_Quote.Name = "Table_Quote"
        Me.Table_Quote.NoItemsText = ""
        Me.Table_Quote.Size = New System.Drawing.Size(764, 218)
        Me.Table_Quote.TabIndex = 1
        Me.Table_Quote.TableModel = Me.TableModel_Quote
        '
        'TabPage_QMA_Matrix
        '
        Me.TabPage_QMA_Matrix.Controls.Add(Me.Table_Matrix)
        Me.TabPage_QMA_Matrix.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage_QMA_Matrix.Location = New System.Drawing.Point(4, 23)
        Me.TabPage_QMA_Matrix.Name = "TabPage_QMA_Matrix"
        Me.TabPage_QMA_Matrix.Size = New System.Drawing.Size(774, 229)
        Me.TabPage_QMA_Matrix.TabIndex = 1
        Me.TabPage_QMA_Matrix.Text = "All Plans"
        Me.TabPage_QMA_Matrix.UseVisualStyleBackColor = True
        Me.TabPage_QMA_Matrix.Visible = False
        '
        'Table_Matrix
        '
        Me.Table_Matrix.AlternatingRowColor = System.Drawing.Color.AliceBlue
        Me.Table_Matrix.ColumnModel = Me.ColumnModel_Matrix
        Me.Table_Matrix.ContextMenu = Me.ContextMenu_Matrix
        Me.Table_Matrix.EnableToolTips = True
        Me.Table_Matrix.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Matrix.GridColor = System.Drawing.Color.SteelBlue
        Me.Table_Matrix.GridLines = XPTable.Models.GridLines.Columns
        Me.Table_Matrix.GridLineStyle = XPTable.Models.GridLineStyle.Dot
        Me.Table_Matrix.HeaderFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table_Matrix.Location = New System.Drawing.Point(4, 6)
        Me.Table_Matrix.Name = "Table_Matrix"
        Me.Table_Matrix.NoItemsText = ""
        Me.Table_Matrix.SelectionStyle = XPTable.Models.SelectionStyle.Grid
        Me.Table_Matrix.Size = New System.Drawing.Size(764, 218)
        Me.Table_Matrix.TabIndex = 2
        Me.Table_Matrix.TableModel = Me.TableModel_Matrix
        '
        'TabPage_QMA_Applicant
        '
        Me.TabPage_QMA_Applicant.Controls.Add(Me.GroupBox_PO)
        Me.TabPage_QMA_Applicant.Controls.Add(Me.GroupBox_CI)
        Me.TabPage_QMA_Applicant.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage_QMA_Applicant.Location = New System.Drawing.Point(4, 23)
        Me.TabPage_QMA_Applicant.Name = "TabPage_QMA_Applicant"
        Me.TabPage_QMA_Applicant.Size = New System.Drawing.Size(774, 229)
        Me.TabPage_QMA_Applicant.TabIndex = 2
        Me.TabPage_QMA_Applicant.Text = "Proposal"
        Me.TabPage_QMA_Applicant.UseVisualStyleBackColor = True
        Me.TabPage_QMA_Applicant.Visible = False
        '
        'GroupBox_PO
        '
        Me.GroupBox_PO.Controls.Add(Me.Button_PO_PreviewProposal)
        Me.GroupBox_PO.Controls.Add(Me.Button_PO_RestoreDefault)
        Me.GroupBox_PO.Controls.Add(Me.Button_PO_SaveProposal)
        Me.GroupBox_PO.Controls.Add(Me.GroupBox_PO_Cover)
        Me.GroupBox_PO.Controls.Add(Me.GroupBox_PO_Quote)
        Me.GroupBox_PO.Controls.Add(Me.Button_PO_SaveAsDefault)
        Me.GroupBox_PO.Controls.Add(Me.TextBox_PO_Instructions)
        Me.GroupBox_PO.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_PO.Location = New System.Drawing.Point(4, 2)
        Me.GroupBox_PO.Name = "GroupBox_PO"
        Me.GroupBox_PO.Size = New System.Drawing.Size(436, 222)
        Me.GroupBox_PO.TabIndex = 6
        Me.GroupBox_PO.TabStop = False
        '
        'Button_PO_PreviewProposal
        '
        Me.Button_PO_PreviewProposal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_PO_PreviewProposal.Location = New System.Drawing.Point(156, 190)
        Me.Button_PO_PreviewProposal.Name = "Button_PO_PreviewProposal"
        Me.Button_PO_PreviewProposal.Size = New System.Drawing.Size(140, 23)
        Me.Button_PO_PreviewProposal.TabIndex = 5
        Me.Button_PO_PreviewProposal.Text = "Preview Proposal"
        '
        'Button_PO_RestoreDefault
        '
        Me.Button_PO_RestoreDefault.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_PO_RestoreDefault.Location = New System.Drawing.Point(284, 16)
        Me.Button_PO_RestoreDefault.Name = "Button_PO_RestoreDefault"
        Me.Button_PO_RestoreDefault.Size = New System.Drawing.Size(140, 23)
        Me.Button_PO_RestoreDefault.TabIndex = 3
        Me.Button_PO_RestoreDefault.Text = "Restore Default Settings"
        Me.ToolTip.SetToolTip(Me.Button_PO_RestoreDefault, "Click here to restore the current quote type and cover letter to the saved defaul" & _
                "ts")
        Me.Button_PO_RestoreDefault.Visible = False
        '
        'Button_PO_SaveProposal
        '
        Me.Button_PO_SaveProposal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_PO_SaveProposal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button_PO_SaveProposal.Location = New System.Drawing.Point(304, 190)
        Me.Button_PO_SaveProposal.Name = "Button_PO_SaveProposal"
        Me.Button_PO_SaveProposal.Size = New System.Drawing.Size(124, 23)
        Me.Button_PO_SaveProposal.TabIndex = 6
        Me.Button_PO_SaveProposal.Text = "Save Proposal"
        '
        'GroupBox_PO_Cover
        '
        Me.GroupBox_PO_Cover.Controls.Add(Me.TextBox_Cover2)
        Me.GroupBox_PO_Cover.Controls.Add(Me.Button_Cover2)
        Me.GroupBox_PO_Cover.Controls.Add(Me.RadioButton_Cover3)
        Me.GroupBox_PO_Cover.Controls.Add(Me.RadioButton_Cover2)
        Me.GroupBox_PO_Cover.Controls.Add(Me.RadioButton_Cover1)
        Me.GroupBox_PO_Cover.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_PO_Cover.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_PO_Cover.Location = New System.Drawing.Point(144, 80)
        Me.GroupBox_PO_Cover.Name = "GroupBox_PO_Cover"
        Me.GroupBox_PO_Cover.Size = New System.Drawing.Size(284, 104)
        Me.GroupBox_PO_Cover.TabIndex = 2
        Me.GroupBox_PO_Cover.TabStop = False
        Me.GroupBox_PO_Cover.Text = "Cover Letter"
        '
        'TextBox_Cover2
        '
        Me.TextBox_Cover2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Cover2.Location = New System.Drawing.Point(24, 60)
        Me.TextBox_Cover2.Name = "TextBox_Cover2"
        Me.TextBox_Cover2.ReadOnly = True
        Me.TextBox_Cover2.Size = New System.Drawing.Size(228, 20)
        Me.TextBox_Cover2.TabIndex = 3
        Me.TextBox_Cover2.TabStop = False
        '
        'Button_Cover2
        '
        Me.Button_Cover2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Cover2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Cover2.ForeColor = System.Drawing.SystemColors.Control
        Me.Button_Cover2.ImageIndex = 2
        Me.Button_Cover2.ImageList = Me.ImageList_16x16
        Me.Button_Cover2.Location = New System.Drawing.Point(256, 56)
        Me.Button_Cover2.Name = "Button_Cover2"
        Me.Button_Cover2.Size = New System.Drawing.Size(24, 20)
        Me.Button_Cover2.TabIndex = 4
        '
        'RadioButton_Cover3
        '
        Me.RadioButton_Cover3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Cover3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Cover3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Cover3.Location = New System.Drawing.Point(8, 80)
        Me.RadioButton_Cover3.Name = "RadioButton_Cover3"
        Me.RadioButton_Cover3.Size = New System.Drawing.Size(160, 20)
        Me.RadioButton_Cover3.TabIndex = 5
        Me.RadioButton_Cover3.Tag = "2"
        Me.RadioButton_Cover3.Text = "No cover letter"
        '
        'RadioButton_Cover2
        '
        Me.RadioButton_Cover2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Cover2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Cover2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Cover2.Location = New System.Drawing.Point(8, 36)
        Me.RadioButton_Cover2.Name = "RadioButton_Cover2"
        Me.RadioButton_Cover2.Size = New System.Drawing.Size(160, 24)
        Me.RadioButton_Cover2.TabIndex = 2
        Me.RadioButton_Cover2.Tag = "1"
        Me.RadioButton_Cover2.Text = "My cover letter..."
        '
        'RadioButton_Cover1
        '
        Me.RadioButton_Cover1.Checked = True
        Me.RadioButton_Cover1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Cover1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Cover1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Cover1.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton_Cover1.Name = "RadioButton_Cover1"
        Me.RadioButton_Cover1.Size = New System.Drawing.Size(160, 24)
        Me.RadioButton_Cover1.TabIndex = 1
        Me.RadioButton_Cover1.TabStop = True
        Me.RadioButton_Cover1.Tag = "0"
        Me.RadioButton_Cover1.Text = "Default cover letter (Zensanix)"
        '
        'GroupBox_PO_Quote
        '
        Me.GroupBox_PO_Quote.Controls.Add(Me.RadioButton_Quote1)
        Me.GroupBox_PO_Quote.Controls.Add(Me.RadioButton_Quote2)
        Me.GroupBox_PO_Quote.Controls.Add(Me.RadioButton_Quote3)
        Me.GroupBox_PO_Quote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_PO_Quote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_PO_Quote.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox_PO_Quote.Name = "GroupBox_PO_Quote"
        Me.GroupBox_PO_Quote.Size = New System.Drawing.Size(128, 104)
        Me.GroupBox_PO_Quote.TabIndex = 1
        Me.GroupBox_PO_Quote.TabStop = False
        Me.GroupBox_PO_Quote.Text = "Quote Type"
        '
        'RadioButton_Quote1
        '
        Me.RadioButton_Quote1.Checked = True
        Me.RadioButton_Quote1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Quote1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Quote1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Quote1.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton_Quote1.Name = "RadioButton_Quote1"
        Me.RadioButton_Quote1.Size = New System.Drawing.Size(116, 20)
        Me.RadioButton_Quote1.TabIndex = 1
        Me.RadioButton_Quote1.TabStop = True
        Me.RadioButton_Quote1.Tag = "0"
        Me.RadioButton_Quote1.Text = "Single Plan"
        '
        'RadioButton_Quote2
        '
        Me.RadioButton_Quote2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Quote2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Quote2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Quote2.Location = New System.Drawing.Point(8, 48)
        Me.RadioButton_Quote2.Name = "RadioButton_Quote2"
        Me.RadioButton_Quote2.Size = New System.Drawing.Size(116, 20)
        Me.RadioButton_Quote2.TabIndex = 2
        Me.RadioButton_Quote2.Tag = "1"
        Me.RadioButton_Quote2.Text = "All Plans"
        '
        'RadioButton_Quote3
        '
        Me.RadioButton_Quote3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton_Quote3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_Quote3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton_Quote3.Location = New System.Drawing.Point(8, 80)
        Me.RadioButton_Quote3.Name = "RadioButton_Quote3"
        Me.RadioButton_Quote3.Size = New System.Drawing.Size(116, 20)
        Me.RadioButton_Quote3.TabIndex = 3
        Me.RadioButton_Quote3.Tag = "2"
        Me.RadioButton_Quote3.Text = "Single && All Plans"
        '
        'Button_PO_SaveAsDefault
        '
        Me.Button_PO_SaveAsDefault.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_PO_SaveAsDefault.Location = New System.Drawing.Point(8, 190)
        Me.Button_PO_SaveAsDefault.Name = "Button_PO_SaveAsDefault"
        Me.Button_PO_SaveAsDefault.Size = New System.Drawing.Size(140, 23)
        Me.Button_PO_SaveAsDefault.TabIndex = 4
        Me.Button_PO_SaveAsDefault.Text = "Save as Default Settings"
        Me.ToolTip.SetToolTip(Me.Button_PO_SaveAsDefault, "Click here to save the selected quote type and cover letter as the default setting" & _
                "s for all proposals")
        '
        'TextBox_PO_Instructions
        '
        Me.TextBox_PO_Instructions.BackColor = System.Drawing.SystemColors.Info
        Me.TextBox_PO_Instructions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox_PO_Instructions.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBox_PO_Instructions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_PO_Instructions.ForeColor = System.Drawing.SystemColors.InfoText
        Me.TextBox_PO_Instructions.Location = New System.Drawing.Point(8, 12)
        Me.TextBox_PO_Instructions.Multiline = True
        Me.TextBox_PO_Instructions.Name = "TextBox_PO_Instructions"
        Me.TextBox_PO_Instructions.ReadOnly = True
        Me.TextBox_PO_Instructions.Size = New System.Drawing.Size(420, 64)
        Me.TextBox_PO_Instructions.TabIndex = 7
        Me.TextBox_PO_Instructions.TabStop = False
        Me.TextBox_PO_Instructions.Text = resources.GetString("TextBox_PO_Instructions.Text")
        '
        'GroupBox_CI
        '
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_Phone_C)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_Phone_A)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_Phone_B)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_Dash)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_Phone)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_LastName)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_MiddleInitial)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_Email)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_MiddleInitial)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_Address)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_Zip)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_State)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_LastName)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_FirstName)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_City)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_FirstName)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_State)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_Zip)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_Address2)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_City)
        Me.GroupBox_CI.Controls.Add(Me.Label_CI_Salutation)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_Address1)
        Me.GroupBox_CI.Controls.Add(Me.TextBox_CI_Email)
        Me.GroupBox_CI.Controls.Add(Me.ComboBox_CI_Salutation)
        Me.GroupBox_CI.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_CI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_CI.Location = New System.Drawing.Point(448, 2)
        Me.GroupBox_CI.Name = "GroupBox_CI"
        Me.GroupBox_CI.Size = New System.Drawing.Size(320, 222)
        Me.GroupBox_CI.TabIndex = 5
        Me.GroupBox_CI.TabStop = False
        Me.GroupBox_CI.Text = "Contact Information"
        '
        'TextBox_CI_Phone_C
        '
        Me.TextBox_CI_Phone_C.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_Phone_C.Location = New System.Drawing.Point(80, 192)
        Me.TextBox_CI_Phone_C.MaxLength = 4
        Me.TextBox_CI_Phone_C.Name = "TextBox_CI_Phone_C"
        Me.TextBox_CI_Phone_C.Size = New System.Drawing.Size(36, 20)
        Me.TextBox_CI_Phone_C.TabIndex = 15
        Me.TextBox_CI_Phone_C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_CI_Phone_A
        '
        Me.TextBox_CI_Phone_A.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_Phone_A.Location = New System.Drawing.Point(8, 192)
        Me.TextBox_CI_Phone_A.MaxLength = 3
        Me.TextBox_CI_Phone_A.Name = "TextBox_CI_Phone_A"
        Me.TextBox_CI_Phone_A.Size = New System.Drawing.Size(30, 20)
        Me.TextBox_CI_Phone_A.TabIndex = 13
        Me.TextBox_CI_Phone_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_CI_Phone_B
        '
        Me.TextBox_CI_Phone_B.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_CI_Phone_B.Location = New System.Drawing.Point(44, 192)
        Me.TextBox_CI_Phone_B.MaxLength = 3
        Me.TextBox_CI_Phone_B.Name = "TextBox_CI_Phone_B"
        Me.TextBox_CI_Phone_B.Size = New System.Drawing.Size(30, 20)
        Me.TextBox_CI_Phone_B.TabIndex = 14
        Me.TextBox_CI_Phone_B.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_CI_Dash
        '
        Me.Label_CI_Dash.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub
End Class
