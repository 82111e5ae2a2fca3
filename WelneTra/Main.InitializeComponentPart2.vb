Imports WelneTra.GlobalUtils
Imports WelneTra.Database.modDatabase
Imports WelneTra.Registry.modRegistry
Imports WelneTra.Update.modUpdate
Imports WelneTra.Update.modCheckVersion
Imports System.Data.SqlClient
Imports WelneTra.Rates.modRates
Imports WelneTra.Help.modHelp
Imports WelneTra.Plans.modPlans
Imports System.Diagnostics
Imports WelneTra.Errors.modErrors
Imports WelneTra.Quote.modQuote
Imports WelneTra.Quote.Classes

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        '
        'TextBox_BQ_DepRateUp10
        '
        TextBox_BQ_DepRateUp10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_BQ_DepRateUp9
        '
        TextBox_BQ_DepRateUp9.BackColor = System.Drawing.SystemColors.Window
        TextBox_BQ_DepRateUp9.Enabled = False
        TextBox_BQ_DepRateUp9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_DepRateUp9.Location = New System.Drawing.Point(33, 225)
        Me.TextBox_BQ_DepRateUp9.MaxLength = 3
        Me.TextBox_BQ_DepRateUp9.Name = "TextBox_BQ_DepRateUp9"
        Me.TextBox_BQ_DepRateUp9.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_DepRateUp9.TabIndex = 9
        Me.TextBox_BQ_DepRateUp9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_BQ_DepRateUp8
        '
        TextBox_BQ_DepRateUp8.BackColor = System.Drawing.SystemColors.Window
        TextBox_BQ_DepRateUp8.Enabled = False
        TextBox_BQ_DepRateUp8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_DepRateUp8.Location = New System.Drawing.Point(33, 199)
        Me.TextBox_BQ_DepRateUp8.MaxLength = 3
        Me.TextBox_BQ_DepRateUp8.Name = "TextBox_BQ_DepRateUp8"
        Me.TextBox_BQ_DepRateUp8.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_DepRateUp8.TabIndex = 8
        Me.TextBox_BQ_DepRateUp8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_BQ_DepRateUp7
        '
        TextBox_BQ_DepRateUp7.BackColor = System.Drawing.SystemColors.Window
        TextBox_BQ_DepRateUp7.Enabled = False
        TextBox_BQ_DepRateUp7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_DepRateUp7.Location = New System.Drawing.Point(33, 173)
        Me.TextBox_BQ_DepRateUp7.MaxLength = 3
        Me.TextBox_BQ_DepRateUp7.Name = "TextBox_BQ_DepRateUp7"
        Me.TextBox_BQ_DepRateUp7.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_DepRateUp7.TabIndex = 7
        Me.TextBox_BQ_DepRateUp7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_BQ_DepRateUp6
        '
        TextBox_BQ_DepRateUp6.BackColor = System.Drawing.SystemColors.Window
        TextBox_BQ_DepRateUp6.Enabled = False
        TextBox_BQ_DepRateUp6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_DepRateUp6.Location = New System.Drawing.Point(33, 147)
        Me.TextBox_BQ_DepRateUp6.MaxLength = 3
        Me.TextBox_BQ_DepRateUp6.Name = "TextBox_BQ_DepRateUp6"
        Me.TextBox_BQ_DepRateUp6.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_DepRateUp6.TabIndex = 6
        Me.TextBox_BQ_DepRateUp6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_BQ_DepRateUp10n
        '
        Label_BQ_DepRateUp10n.AutoSize = True
        Label_BQ_DepRateUp10n.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DepRateUp10n.Location = New System.Drawing.Point(12, 257)
        Me.Label_BQ_DepRateUp10n.Name = "Label_BQ_DepRateUp10n"
        Me.Label_BQ_DepRateUp10n.Size = New System.Drawing.Size(22, 14)
        Me.Label_BQ_DepRateUp10n.TabIndex = 42
        Me.Label_BQ_DepRateUp10n.Text = "10."
        '
        'Label_BQ_DepRateUp10p
        '
        Label_BQ_DepRateUp10p.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_BQ_DepRateUp10p.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DepRateUp10p.Location = New System.Drawing.Point(65, 251)
        Me.Label_BQ_DepRateUp10p.Name = "Label_BQ_DepRateUp10p"
        Me.Label_BQ_DepRateUp10p.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_DepRateUp10p.TabIndex = 41
        Me.Label_BQ_DepRateUp10p.Text = "%"
        Me.Label_BQ_DepRateUp10p.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_BQ_DepRateUp9n
        '
        Label_BQ_DepRateUp9n.AutoSize = True
        Label_BQ_DepRateUp9n.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DepRateUp9n.Location = New System.Drawing.Point(17, 229)
        Me.Label_BQ_DepRateUp9n.Name = "Label_BQ_DepRateUp9n"
        Me.Label_BQ_DepRateUp9n.Size = New System.Drawing.Size(16, 14)
        Me.Label_BQ_DepRateUp9n.TabIndex = 39
        Me.Label_BQ_DepRateUp9n.Text = "9."
        '
        'Label_BQ_DepRateUp9p
        '
        Label_BQ_DepRateUp9p.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_BQ_DepRateUp9p.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DepRateUp9p.Location = New System.Drawing.Point(65, 223)
        Me.Label_BQ_DepRateUp9p.Name = "Label_BQ_DepRateUp9p"
        Me.Label_BQ_DepRateUp9p.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_DepRateUp9p.TabIndex = 38
        Me.Label_BQ_DepRateUp9p.Text = "%"
        Me.Label_BQ_DepRateUp9p.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_BQ_DepRateUp8n
        '
        Label_BQ_DepRateUp8n.AutoSize = True
        Label_BQ_DepRateUp8n.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DepRateUp8n.Location = New System.Drawing.Point(17, 203)
        Me.Label_BQ_DepRateUp8n.Name = "Label_BQ_DepRateUp8n"
        Me.Label_BQ_DepRateUp8n.Size = New System.Drawing.Size(16, 14)
        Me.Label_BQ_DepRateUp8n.TabIndex = 36
        Me.Label_BQ_DepRateUp8n.Text = "8."
        '
        'Label_BQ_DepRateUp8p
        '
        Label_BQ_DepRateUp8p.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_BQ_DepRateUp8p.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DepRateUp8p.Location = New System.Drawing.Point(65, 197)
        Me.Label_BQ_DepRateUp8p.Name = "Label_BQ_DepRateUp8p"
        Me.Label_BQ_DepRateUp8p.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_DepRateUp8p.TabIndex = 35
        Me.Label_BQ_DepRateUp8p.Text = "%"
        Me.Label_BQ_DepRateUp8p.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_BQ_DepRateUp7n
        '
        Label_BQ_DepRateUp7n.AutoSize = True
        Label_BQ_DepRateUp7n.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DepRateUp7n.Location = New System.Drawing.Point(17, 177)
        Me.Label_BQ_DepRateUp7n.Name = "Label_BQ_DepRateUp7n"
        Me.Label_BQ_DepRateUp7n.Size = New System.Drawing.Size(16, 14)
        Me.Label_BQ_DepRateUp7n.TabIndex = 33
        Me.Label_BQ_DepRateUp7n.Text = "7."
        '
        'Label_BQ_DepRateUp7p
        '
        Label_BQ_DepRateUp7p.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_BQ_DepRateUp7p.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DepRateUp7p.Location = New System.Drawing.Point(65, 171)
        Me.Label_BQ_DepRateUp7p.Name = "Label_BQ_DepRateUp7p"
        Me.Label_BQ_DepRateUp7p.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_DepRateUp7p.TabIndex = 32
        Me.Label_BQ_DepRateUp7p.Text = "%"
        Me.Label_BQ_DepRateUp7p.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_BQ_DepRateUp6n
        '
        Label_BQ_DepRateUp6n.AutoSize = True
        Label_BQ_DepRateUp6n.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DepRateUp6n.Location = New System.Drawing.Point(17, 151)
        Me.Label_BQ_DepRateUp6n.Name = "Label_BQ_DepRateUp6n"
        Me.Label_BQ_DepRateUp6n.Size = New System.Drawing.Size(16, 14)
        Me.Label_BQ_DepRateUp6n.TabIndex = 30
        Me.Label_BQ_DepRateUp6n.Text = "6."
        '
        'Label_BQ_DepRateUp6p
        '
        Label_BQ_DepRateUp6p.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_BQ_DepRateUp6p.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DepRateUp6p.Location = New System.Drawing.Point(65, 145)
        Me.Label_BQ_DepRateUp6p.Name = "Label_BQ_DepRateUp6p"
        Me.Label_BQ_DepRateUp6p.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_DepRateUp6p.TabIndex = 29
        Me.Label_BQ_DepRateUp6p.Text = "%"
        Me.Label_BQ_DepRateUp6p.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_BQ_DepRateUp5n
        '
        Label_BQ_DepRateUp5n.AutoSize = True
        Label_BQ_DepRateUp5n.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DepRateUp5n.Location = New System.Drawing.Point(17, 124)
        Me.Label_BQ_DepRateUp5n.Name = "Label_BQ_DepRateUp5n"
        Me.Label_BQ_DepRateUp5n.Size = New System.Drawing.Size(16, 14)
        Me.Label_BQ_DepRateUp5n.TabIndex = 27
        Me.Label_BQ_DepRateUp5n.Text = "5."
        '
        'Label_BQ_DepRateUp5p
        '
        Label_BQ_DepRateUp5p.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_BQ_DepRateUp5p.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DepRateUp5p.Location = New System.Drawing.Point(65, 118)
        Me.Label_BQ_DepRateUp5p.Name = "Label_BQ_DepRateUp5p"
        Me.Label_BQ_DepRateUp5p.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_DepRateUp5p.TabIndex = 26
        Me.Label_BQ_DepRateUp5p.Text = "%"
        Me.Label_BQ_DepRateUp5p.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox_BQ_DepRateUp5
        '
        TextBox_BQ_DepRateUp5.BackColor = System.Drawing.SystemColors.Window
        TextBox_BQ_DepRateUp5.Enabled = False
        TextBox_BQ_DepRateUp5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_DepRateUp5.Location = New System.Drawing.Point(33, 120)
        Me.TextBox_BQ_DepRateUp5.MaxLength = 3
        Me.TextBox_BQ_DepRateUp5.Name = "TextBox_BQ_DepRateUp5"
        Me.TextBox_BQ_DepRateUp5.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_DepRateUp5.TabIndex = 5
        Me.TextBox_BQ_DepRateUp5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_BQ_DepRateUp4n
        '
        Label_BQ_DepRateUp4n.AutoSize = True
        Label_BQ_DepRateUp4n.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DepRateUp4n.Location = New System.Drawing.Point(17, 96)
        Me.Label_BQ_DepRateUp4n.Name = "Label_BQ_DepRateUp4n"
        Me.Label_BQ_DepRateUp4n.Size = New System.Drawing.Size(16, 14)
        Me.Label_BQ_DepRateUp4n.TabIndex = 24
        Me.Label_BQ_DepRateUp4n.Text = "4."
        '
        'Label_BQ_DepRateUp4p
        '
        Label_BQ_DepRateUp4p.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_BQ_DepRateUp4p.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DepRateUp4p.Location = New System.Drawing.Point(65, 90)
        Me.Label_BQ_DepRateUp4p.Name = "Label_BQ_DepRateUp4p"
        Me.Label_BQ_DepRateUp4p.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_DepRateUp4p.TabIndex = 23
        Me.Label_BQ_DepRateUp4p.Text = "%"
        Me.Label_BQ_DepRateUp4p.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox_BQ_DepRateUp4
        '
        TextBox_BQ_DepRateUp4.BackColor = System.Drawing.SystemColors.Window
        TextBox_BQ_DepRateUp4.Enabled = False
        TextBox_BQ_DepRateUp4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_DepRateUp4.Location = New System.Drawing.Point(33, 92)
        Me.TextBox_BQ_DepRateUp4.MaxLength = 3
        Me.TextBox_BQ_DepRateUp4.Name = "TextBox_BQ_DepRateUp4"
        Me.TextBox_BQ_DepRateUp4.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_DepRateUp4.TabIndex = 4
        Me.TextBox_BQ_DepRateUp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_BQ_DepRateUp3n
        '
        Label_BQ_DepRateUp3n.AutoSize = True
        Label_BQ_DepRateUp3n.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DepRateUp3n.Location = New System.Drawing.Point(17, 70)
        Me.Label_BQ_DepRateUp3n.Name = "Label_BQ_DepRateUp3n"
        Me.Label_BQ_DepRateUp3n.Size = New System.Drawing.Size(16, 14)
        Me.Label_BQ_DepRateUp3n.TabIndex = 21
        Me.Label_BQ_DepRateUp3n.Text = "3."
        '
        'Label_BQ_DepRateUp3p
        '
        Label_BQ_DepRateUp3p.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_BQ_DepRateUp3p.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DepRateUp3p.Location = New System.Drawing.Point(65, 64)
        Me.Label_BQ_DepRateUp3p.Name = "Label_BQ_DepRateUp3p"
        Me.Label_BQ_DepRateUp3p.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_DepRateUp3p.TabIndex = 20
        Me.Label_BQ_DepRateUp3p.Text = "%"
        Me.Label_BQ_DepRateUp3p.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox_BQ_DepRateUp3
        '
        TextBox_BQ_DepRateUp3.BackColor = System.Drawing.SystemColors.Window
        TextBox_BQ_DepRateUp3.Enabled = False
        TextBox_BQ_DepRateUp3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_DepRateUp3.Location = New System.Drawing.Point(33, 66)
        Me.TextBox_BQ_DepRateUp3.MaxLength = 3
        Me.TextBox_BQ_DepRateUp3.Name = "TextBox_BQ_DepRateUp3"
        Me.TextBox_BQ_DepRateUp3.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_DepRateUp3.TabIndex = 3
        Me.TextBox_BQ_DepRateUp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_BQ_DepRateUp2n
        '
        Label_BQ_DepRateUp2n.AutoSize = True
        Label_BQ_DepRateUp2n.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DepRateUp2n.Location = New System.Drawing.Point(17, 44)
        Me.Label_BQ_DepRateUp2n.Name = "Label_BQ_DepRateUp2n"
        Me.Label_BQ_DepRateUp2n.Size = New System.Drawing.Size(16, 14)
        Me.Label_BQ_DepRateUp2n.TabIndex = 18
        Me.Label_BQ_DepRateUp2n.Text = "2."
        '
        'Label_BQ_DepRateUp2p
        '
        Label_BQ_DepRateUp2p.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_BQ_DepRateUp2p.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DepRateUp2p.Location = New System.Drawing.Point(65, 38)
        Me.Label_BQ_DepRateUp2p.Name = "Label_BQ_DepRateUp2p"
        Me.Label_BQ_DepRateUp2p.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_DepRateUp2p.TabIndex = 17
        Me.Label_BQ_DepRateUp2p.Text = "%"
        Me.Label_BQ_DepRateUp2p.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox_BQ_DepRateUp2
        '
        TextBox_BQ_DepRateUp2.BackColor = System.Drawing.SystemColors.Window
        TextBox_BQ_DepRateUp2.Enabled = False
        TextBox_BQ_DepRateUp2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_DepRateUp2.Location = New System.Drawing.Point(33, 40)
        Me.TextBox_BQ_DepRateUp2.MaxLength = 3
        Me.TextBox_BQ_DepRateUp2.Name = "TextBox_BQ_DepRateUp2"
        Me.TextBox_BQ_DepRateUp2.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_DepRateUp2.TabIndex = 2
        Me.TextBox_BQ_DepRateUp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_BQ_DepRateUp1n
        '
        Label_BQ_DepRateUp1n.AutoSize = True
        Label_BQ_DepRateUp1n.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BQ_DepRateUp1n.Location = New System.Drawing.Point(17, 18)
        Me.Label_BQ_DepRateUp1n.Name = "Label_BQ_DepRateUp1n"
        Me.Label_BQ_DepRateUp1n.Size = New System.Drawing.Size(16, 14)
        Me.Label_BQ_DepRateUp1n.TabIndex = 15
        Me.Label_BQ_DepRateUp1n.Text = "1."
        '
        'Label_BQ_DepRateUp1p
        '
        Label_BQ_DepRateUp1p.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_BQ_DepRateUp1p.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_BQ_DepRateUp1p.Location = New System.Drawing.Point(65, 12)
        Me.Label_BQ_DepRateUp1p.Name = "Label_BQ_DepRateUp1p"
        Me.Label_BQ_DepRateUp1p.Size = New System.Drawing.Size(16, 24)
        Me.Label_BQ_DepRateUp1p.TabIndex = 14
        Me.Label_BQ_DepRateUp1p.Text = "%"
        Me.Label_BQ_DepRateUp1p.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox_BQ_DepRateUp1
        '
        TextBox_BQ_DepRateUp1.BackColor = System.Drawing.SystemColors.Window
        TextBox_BQ_DepRateUp1.Enabled = False
        TextBox_BQ_DepRateUp1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_BQ_DepRateUp1.Location = New System.Drawing.Point(33, 14)
        Me.TextBox_BQ_DepRateUp1.MaxLength = 3
        Me.TextBox_BQ_DepRateUp1.Name = "TextBox_BQ_DepRateUp1"
        Me.TextBox_BQ_DepRateUp1.Size = New System.Drawing.Size(32, 20)
        Me.TextBox_BQ_DepRateUp1.TabIndex = 1
        Me.TextBox_BQ_DepRateUp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox_CO_Benefits
        '
        GroupBox_CO_Benefits.Controls.Add(ComboBox_CO_HHC)
        GroupBox_CO_Benefits.Controls.Add(Label_CO_HHC)
        GroupBox_CO_Benefits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox_CO_Benefits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_CO_Benefits.Location = New System.Drawing.Point(265, 214)
        Me.GroupBox_CO_Benefits.Name = "GroupBox_CO_Benefits"
        Me.GroupBox_CO_Benefits.Size = New System.Drawing.Size(520, 64)
        Me.GroupBox_CO_Benefits.TabIndex = 45
        Me.GroupBox_CO_Benefits.TabStop = False
        Me.GroupBox_CO_Benefits.Text = "Colorado Benefits"
        Me.GroupBox_CO_Benefits.Visible = False
        '
        'ComboBox_CO_HHC
        '
        ComboBox_CO_HHC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_CO_HHC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_CO_HHC.Location = New System.Drawing.Point(12, 32)
        Me.ComboBox_CO_HHC.MaxDropDownItems = 2
        Me.ComboBox_CO_HHC.Name = "ComboBox_CO_HHC"
        Me.ComboBox_CO_HHC.Size = New System.Drawing.Size(60, 22)
        Me.ComboBox_CO_HHC.TabIndex = 40
        '
        'Label_CO_HHC
        '
        Label_CO_HHC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_CO_HHC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_CO_HHC.Location = New System.Drawing.Point(8, 16)
        Me.Label_CO_HHC.Name = "Label_CO_HHC"
        Me.Label_CO_HHC.Size = New System.Drawing.Size(177, 28)
        Me.Label_CO_HHC.TabIndex = 19
        Me.Label_CO_HHC.Text = "Home Health Care && Hospice Care"
        '
        'GroupBox_GA_Benefits
        '
        GroupBox_GA_Benefits.Controls.Add(ComboBox_GA_MOB)
        GroupBox_GA_Benefits.Controls.Add(Label_GA_MOB)
        GroupBox_GA_Benefits.Controls.Add(ComboBox_GA_BMM)
        GroupBox_GA_Benefits.Controls.Add(ComboBox_GA_MDB)
        GroupBox_GA_Benefits.Controls.Add(Label_GA_MDB)
        GroupBox_GA_Benefits.Controls.Add(ComboBox_GA_HHT)
        GroupBox_GA_Benefits.Controls.Add(ComboBox_GA_BMT)
        GroupBox_GA_Benefits.Controls.Add(Label_GA_HHT)
        GroupBox_GA_Benefits.Controls.Add(Label_GA_BMT)
        GroupBox_GA_Benefits.Controls.Add(Label_GA_BMM)
        GroupBox_GA_Benefits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox_GA_Benefits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_GA_Benefits.Location = New System.Drawing.Point(265, 214)
        Me.GroupBox_GA_Benefits.Name = "GroupBox_GA_Benefits"
        Me.GroupBox_GA_Benefits.Size = New System.Drawing.Size(520, 64)
        Me.GroupBox_GA_Benefits.TabIndex = 12
        Me.GroupBox_GA_Benefits.TabStop = False
        Me.GroupBox_GA_Benefits.Text = "Georgia Benefits"
        Me.GroupBox_GA_Benefits.Visible = False
        '
        'ComboBox_GA_MOB
        '
        ComboBox_GA_MOB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_GA_MOB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_GA_MOB.Location = New System.Drawing.Point(440, 32)
        Me.ComboBox_GA_MOB.MaxDropDownItems = 2
        Me.ComboBox_GA_MOB.Name = "ComboBox_GA_MOB"
        Me.ComboBox_GA_MOB.Size = New System.Drawing.Size(60, 22)
        Me.ComboBox_GA_MOB.TabIndex = 44
        '
        'Label_GA_MOB
        '
        Label_GA_MOB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_GA_MOB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_GA_MOB.Location = New System.Drawing.Point(430, 17)
        Me.Label_GA_MOB.Name = "Label_GA_MOB"
        Me.Label_GA_MOB.Size = New System.Drawing.Size(80, 24)
        Me.Label_GA_MOB.TabIndex = 45
        Me.Label_GA_MOB.Text = "Morbid Obesity"
        Me.Label_GA_MOB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ComboBox_GA_BMM
        '
        ComboBox_GA_BMM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_GA_BMM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_GA_BMM.Location = New System.Drawing.Point(12, 32)
        Me.ComboBox_GA_BMM.MaxDropDownItems = 2
        Me.ComboBox_GA_BMM.Name = "ComboBox_GA_BMM"
        Me.ComboBox_GA_BMM.Size = New System.Drawing.Size(60, 22)
        Me.ComboBox_GA_BMM.TabIndex = 40
        '
        'ComboBox_GA_MDB
        '
        ComboBox_GA_MDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_GA_MDB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_GA_MDB.Location = New System.Drawing.Point(333, 32)
        Me.ComboBox_GA_MDB.MaxDropDownItems = 2
        Me.ComboBox_GA_MDB.Name = "ComboBox_GA_MDB"
        Me.ComboBox_GA_MDB.Size = New System.Drawing.Size(60, 22)
        Me.ComboBox_GA_MDB.TabIndex = 43
        '
        'Label_GA_MDB
        '
        Label_GA_MDB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_GA_MDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_GA_MDB.Location = New System.Drawing.Point(322, 16)
        Me.Label_GA_MDB.Name = "Label_GA_MDB"
        Me.Label_GA_MDB.Size = New System.Drawing.Size(84, 24)
        Me.Label_GA_MDB.TabIndex = 24
        Me.Label_GA_MDB.Text = "Mental Disorder"
        Me.Label_GA_MDB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ComboBox_GA_HHT
        '
        ComboBox_GA_HHT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_GA_HHT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_GA_HHT.Location = New System.Drawing.Point(226, 32)
        Me.ComboBox_GA_HHT.MaxDropDownItems = 2
        Me.ComboBox_GA_HHT.Name = "ComboBox_GA_HHT"
        Me.ComboBox_GA_HHT.Size = New System.Drawing.Size(60, 22)
        Me.ComboBox_GA_HHT.TabIndex = 42
        '
        'ComboBox_GA_BMT
        '
        ComboBox_GA_BMT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_GA_BMT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_GA_BMT.Location = New System.Drawing.Point(119, 32)
        Me.ComboBox_GA_BMT.MaxDropDownItems = 2
        Me.ComboBox_GA_BMT.Name = "ComboBox_GA_BMT"
        Me.ComboBox_GA_BMT.Size = New System.Drawing.Size(60, 22)
        Me.ComboBox_GA_BMT.TabIndex = 41
        '
        'Label_GA_HHT
        '
        Label_GA_HHT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_GA_HHT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_GA_HHT.Location = New System.Drawing.Point(209, 16)
        Me.Label_GA_HHT.Name = "Label_GA_HHT"
        Me.Label_GA_HHT.Size = New System.Drawing.Size(92, 24)
        Me.Label_GA_HHT.TabIndex = 21
        Me.Label_GA_HHT.Text = "Heart Transplant"
        Me.Label_GA_HHT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label_GA_BMT
        '
        Label_GA_BMT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_GA_BMT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_GA_BMT.Location = New System.Drawing.Point(95, 16)
        Me.Label_GA_BMT.Name = "Label_GA_BMT"
        Me.Label_GA_BMT.Size = New System.Drawing.Size(104, 28)
        Me.Label_GA_BMT.TabIndex = 20
        Me.Label_GA_BMT.Text = "Bone Marrow"
        Me.Label_GA_BMT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label_GA_BMM
        '
        Label_GA_BMM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_GA_BMM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_GA_BMM.Location = New System.Drawing.Point(8, 16)
        Me.Label_GA_BMM.Name = "Label_GA_BMM"
        Me.Label_GA_BMM.Size = New System.Drawing.Size(78, 28)
        Me.Label_GA_BMM.TabIndex = 19
        Me.Label_GA_BMM.Text = "Bone Mass"
        '
        'GroupBox_TX_Benefits
        '
        GroupBox_TX_Benefits.Controls.Add(ComboBox_TX_SMB)
        GroupBox_TX_Benefits.Controls.Add(Label_TX_SMB)
        Me.GroupBox_TX_Benefits.Location = New System.Drawing.Point(265, 214)
        Me.GroupBox_TX_Benefits.Name = "GroupBox_TX_Benefits"
        Me.GroupBox_TX_Benefits.Size = New System.Drawing.Size(520, 56)
        Me.GroupBox_TX_Benefits.TabIndex = 13
        Me.GroupBox_TX_Benefits.TabStop = False
        Me.GroupBox_TX_Benefits.Text = "Texas Benefits"
        Me.GroupBox_TX_Benefits.Visible = False
        '
        'ComboBox_TX_SMB
        '
        ComboBox_TX_SMB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_TX_SMB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_TX_SMB.Location = New System.Drawing.Point(165, 20)
        Me.ComboBox_TX_SMB.MaxDropDownItems = 3
        Me.ComboBox_TX_SMB.Name = "ComboBox_TX_SMB"
        Me.ComboBox_TX_SMB.Size = New System.Drawing.Size(52, 22)
        Me.ComboBox_TX_SMB.TabIndex = 50
        '
        'Label_TX_SMB
        '
        Label_TX_SMB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_TX_SMB.Location = New System.Drawing.Point(9, 23)
        Me.Label_TX_SMB.Name = "Label_TX_SMB"
        Me.Label_TX_SMB.Size = New System.Drawing.Size(150, 20)
        Me.Label_TX_SMB.TabIndex = 20
        Me.Label_TX_SMB.Text = "Add State Mandated Benefits"
        '
        'CheckBox_PD_Lock
        '
        Me.CheckBox_PD_Lock.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox_PD_Lock.AutoSize = True
        Me.CheckBox_PD_Lock.Enabled = False
        Me.CheckBox_PD_Lock.FlatAppearance.BorderSize = 0
        Me.CheckBox_PD_Lock.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.CheckBox_PD_Lock.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.CheckBox_PD_Lock.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.CheckBox_PD_Lock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox_PD_Lock.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox_PD_Lock.ImageIndex = 4
        Me.CheckBox_PD_Lock.ImageList = Me.ImageList_14x14
        Me.CheckBox_PD_Lock.Location = New System.Drawing.Point(81, 60)
        Me.CheckBox_PD_Lock.Name = "CheckBox_PD_Lock"
        Me.CheckBox_PD_Lock.Size = New System.Drawing.Size(20, 20)
        Me.CheckBox_PD_Lock.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.CheckBox_PD_Lock, "Lock/unlock plan, deductible, and coinsurance")
        Me.CheckBox_PD_Lock.Visible = False
        '
        'ImageList_14x14
        '
        Me.ImageList_14x14.ImageStream = CType(resources.GetObject("ImageList_14x14.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_14x14.TransparentColor = System.Drawing.Color.Lime
        Me.ImageList_14x14.Images.SetKeyName(0, "")
        Me.ImageList_14x14.Images.SetKeyName(1, "")
        Me.ImageList_14x14.Images.SetKeyName(2, "")
        Me.ImageList_14x14.Images.SetKeyName(3, "")
        Me.ImageList_14x14.Images.SetKeyName(4, "")
        '
        'GroupBox_OptionalBenefits
        '
        GroupBox_OptionalBenefits.Controls.Add(ComboBox_OB_RxBenefit)
        GroupBox_OptionalBenefits.Controls.Add(Label_OB_RxBenefit)
        GroupBox_OptionalBenefits.Controls.Add(ComboBox_OB_Maternity)
        GroupBox_OptionalBenefits.Controls.Add(ComboBox_OB_RateGuarantee)
        GroupBox_OptionalBenefits.Controls.Add(ComboBox_OB_SupplementalAccident)
        GroupBox_OptionalBenefits.Controls.Add(ComboBox_OB_DrCopay)
        GroupBox_OptionalBenefits.Controls.Add(Label_OB_DrCopay)
        GroupBox_OptionalBenefits.Controls.Add(Label_OB_RateGuarantee)
        GroupBox_OptionalBenefits.Controls.Add(Label_OB_LifeInsurance)
        GroupBox_OptionalBenefits.Controls.Add(ComboBox_OB_LifeInsurance)
        GroupBox_OptionalBenefits.Controls.Add(Label_OB_Maternity)
        GroupBox_OptionalBenefits.Controls.Add(Label_OB_SupplementalAccident)
        GroupBox_OptionalBenefits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox_OptionalBenefits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_OptionalBenefits.Location = New System.Drawing.Point(265, 123)
        Me.GroupBox_OptionalBenefits.Name = "GroupBox_OptionalBenefits"
        Me.GroupBox_OptionalBenefits.Size = New System.Drawing.Size(520, 77)
        Me.GroupBox_OptionalBenefits.TabIndex = 11
        Me.GroupBox_OptionalBenefits.TabStop = False
        Me.GroupBox_OptionalBenefits.Text = "Optional Benefits"
        '
        'ComboBox_OB_RxBenefit
        '
        ComboBox_OB_RxBenefit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_OB_RxBenefit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_OB_RxBenefit.Location = New System.Drawing.Point(231, 45)
        Me.ComboBox_OB_RxBenefit.MaxDropDownItems = 3
        Me.ComboBox_OB_RxBenefit.Name = "ComboBox_OB_RxBenefit"
        Me.ComboBox_OB_RxBenefit.Size = New System.Drawing.Size(111, 22)
        Me.ComboBox_OB_RxBenefit.TabIndex = 34
        '
        'Label_OB_RxBenefit
        '
        Label_OB_RxBenefit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_OB_RxBenefit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_OB_RxBenefit.Location = New System.Drawing.Point(174, 49)
        Me.Label_OB_RxBenefit.Name = "Label_OB_RxBenefit"
        Me.Label_OB_RxBenefit.Size = New System.Drawing.Size(63, 16)
        Me.Label_OB_RxBenefit.TabIndex = 36
        Me.Label_OB_RxBenefit.Text = "Rx Benefit"
        Me.Label_OB_RxBenefit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox_OB_Maternity
        '
        ComboBox_OB_Maternity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_OB_Maternity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_OB_Maternity.Location = New System.Drawing.Point(231, 18)
        Me.ComboBox_OB_Maternity.MaxDropDownItems = 2
        Me.ComboBox_OB_Maternity.Name = "ComboBox_OB_Maternity"
        Me.ComboBox_OB_Maternity.Size = New System.Drawing.Size(52, 22)
        Me.ComboBox_OB_Maternity.TabIndex = 31
        '
        'ComboBox_OB_RateGuarantee
        '
        ComboBox_OB_RateGuarantee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_OB_RateGuarantee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_OB_RateGuarantee.Location = New System.Drawing.Point(430, 47)
        Me.ComboBox_OB_RateGuarantee.MaxDropDownItems = 3
        Me.ComboBox_OB_RateGuarantee.Name = "ComboBox_OB_RateGuarantee"
        Me.ComboBox_OB_RateGuarantee.Size = New System.Drawing.Size(80, 22)
        Me.ComboBox_OB_RateGuarantee.TabIndex = 35
        '
        'ComboBox_OB_SupplementalAccident
        '
        ComboBox_OB_SupplementalAccident.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_OB_SupplementalAccident.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_OB_SupplementalAccident.Location = New System.Drawing.Point(430, 18)
        Me.ComboBox_OB_SupplementalAccident.MaxDropDownItems = 3
        Me.ComboBox_OB_SupplementalAccident.Name = "ComboBox_OB_SupplementalAccident"
        Me.ComboBox_OB_SupplementalAccident.Size = New System.Drawing.Size(80, 22)
        Me.ComboBox_OB_SupplementalAccident.TabIndex = 32
        '
        'ComboBox_OB_DrCopay
        '
        ComboBox_OB_DrCopay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_OB_DrCopay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_OB_DrCopay.Location = New System.Drawing.Point(90, 45)
        Me.ComboBox_OB_DrCopay.MaxDropDownItems = 3
        Me.ComboBox_OB_DrCopay.Name = "ComboBox_OB_DrCopay"
        Me.ComboBox_OB_DrCopay.Size = New System.Drawing.Size(80, 22)
        Me.ComboBox_OB_DrCopay.TabIndex = 33
        Me.ComboBox_OB_DrCopay.Visible = False
        '
        'Label_OB_DrCopay
        '
        Label_OB_DrCopay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_OB_DrCopay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_OB_DrCopay.Location = New System.Drawing.Point(7, 49)
        Me.Label_OB_DrCopay.Name = "Label_OB_DrCopay"
        Me.Label_OB_DrCopay.Size = New System.Drawing.Size(95, 16)
        Me.Label_OB_DrCopay.TabIndex = 35
        Me.Label_OB_DrCopay.Text = "Dr Office Copay"
        Me.Label_OB_DrCopay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_OB_DrCopay.Visible = False
        '
        'Label_OB_RateGuarantee
        '
        Label_OB_RateGuarantee.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_OB_RateGuarantee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_OB_RateGuarantee.Location = New System.Drawing.Point(344, 51)
        Me.Label_OB_RateGuarantee.Name = "Label_OB_RateGuarantee"
        Me.Label_OB_RateGuarantee.Size = New System.Drawing.Size(88, 16)
        Me.Label_OB_RateGuarantee.TabIndex = 33
        Me.Label_OB_RateGuarantee.Text = "Rate Guarantee"
        Me.Label_OB_RateGuarantee.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_OB_LifeInsurance
        '
        Label_OB_LifeInsurance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_OB_LifeInsurance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_OB_LifeInsurance.Location = New System.Drawing.Point(7, 20)
        Me.Label_OB_LifeInsurance.Name = "Label_OB_LifeInsurance"
        Me.Label_OB_LifeInsurance.Size = New System.Drawing.Size(80, 16)
        Me.Label_OB_LifeInsurance.TabIndex = 1
        Me.Label_OB_LifeInsurance.Text = "Life Insurance"
        Me.Label_OB_LifeInsurance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox_OB_LifeInsurance
        '
        ComboBox_OB_LifeInsurance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_OB_LifeInsurance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_OB_LifeInsurance.Location = New System.Drawing.Point(90, 17)
        Me.ComboBox_OB_LifeInsurance.MaxDropDownItems = 3
        Me.ComboBox_OB_LifeInsurance.Name = "ComboBox_OB_LifeInsurance"
        Me.ComboBox_OB_LifeInsurance.Size = New System.Drawing.Size(80, 22)
        Me.ComboBox_OB_LifeInsurance.TabIndex = 30
        '
        'Label_OB_Maternity
        '
        Label_OB_Maternity.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_OB_Maternity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_OB_Maternity.Location = New System.Drawing.Point(179, 22)
        Me.Label_OB_Maternity.Name = "Label_OB_Maternity"
        Me.Label_OB_Maternity.Size = New System.Drawing.Size(52, 16)
        Me.Label_OB_Maternity.TabIndex = 2
        Me.Label_OB_Maternity.Text = "Maternity"
        Me.Label_OB_Maternity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_OB_SupplementalAccident
        '
        Label_OB_SupplementalAccident.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_OB_SupplementalAccident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_OB_SupplementalAccident.Location = New System.Drawing.Point(310, 22)
        Me.Label_OB_SupplementalAccident.Name = "Label_OB_SupplementalAccident"
        Me.Label_OB_SupplementalAccident.Size = New System.Drawing.Size(128, 16)
        Me.Label_OB_SupplementalAccident.TabIndex = 0
        Me.Label_OB_SupplementalAccident.Text = "Supplemental Accident"
        Me.Label_OB_SupplementalAccident.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox_PlanDetails
        '
        GroupBox_PlanDetails.BackColor = System.Drawing.Color.Transparent
        GroupBox_PlanDetails.Controls.Add(ComboBox_PD_PPO)
        GroupBox_PlanDetails.Controls.Add(ComboBox_PD_Association)
        GroupBox_PlanDetails.Controls.Add(Label_PD_Association)
        GroupBox_PlanDetails.Controls.Add(Button_PD_Plan)
        GroupBox_PlanDetails.Controls.Add(Label_PD_LifetimeMaximum)
        GroupBox_PlanDetails.Controls.Add(ComboBox_PD_LifetimeMaximum)
        GroupBox_PlanDetails.Controls.Add(ComboBox_PD_MM_Coinsurance)
        GroupBox_PlanDetails.Controls.Add(Label_PD_Deductible)
        GroupBox_PlanDetails.Controls.Add(ComboBox_PD_MM_Deductible)
        GroupBox_PlanDetails.Controls.Add(ComboBox_PD_Plan)
        GroupBox_PlanDetails.Controls.Add(Label_PD_Network)
        GroupBox_PlanDetails.Controls.Add(Button_PD_SmartTool)
        GroupBox_PlanDetails.Controls.Add(ComboBox_PD_HSA_DeductibleCoinsurance)
        GroupBox_PlanDetails.Controls.Add(Button_PD_NetworkInfo)
        GroupBox_PlanDetails.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox_PlanDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.GroupBox_PlanDetails.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox_PlanDetails.Name = "GroupBox_PlanDetails"
        Me.GroupBox_PlanDetails.Size = New System.Drawing.Size(246, 214)
        Me.GroupBox_PlanDetails.TabIndex = 9
        Me.GroupBox_PlanDetails.TabStop = False
        Me.GroupBox_PlanDetails.Text = "Plan Details"
        '
        'ComboBox_PD_PPO
        '
        ComboBox_PD_PPO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_PD_PPO.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_PD_PPO.Location = New System.Drawing.Point(8, 136)
        Me.ComboBox_PD_PPO.Name = "ComboBox_PD_PPO"
        Me.ComboBox_PD_PPO.Size = New System.Drawing.Size(231, 22)
        Me.ComboBox_PD_PPO.TabIndex = 9
        '
        'ComboBox_PD_Association
        '
        ComboBox_PD_Association.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_PD_Association.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_PD_Association.Location = New System.Drawing.Point(9, 180)
        Me.ComboBox_PD_Association.Name = "ComboBox_PD_Association"
        Me.ComboBox_PD_Association.Size = New System.Drawing.Size(231, 22)
        Me.ComboBox_PD_Association.TabIndex = 11
        '
        'Label_PD_Association
        '
        Label_PD_Association.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_PD_Association.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_PD_Association.Location = New System.Drawing.Point(9, 164)
        Me.Label_PD_Association.Name = "Label_PD_Association"
        Me.Label_PD_Association.Size = New System.Drawing.Size(68, 16)
        Me.Label_PD_Association.TabIndex = 14
        Me.Label_PD_Association.Text = "Association"
        '
        'Button_PD_Plan
        '
        Me.Button_PD_Plan.Enabled = False
        Me.Button_PD_Plan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_PD_Plan.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_PD_Plan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button_PD_Plan.Location = New System.Drawing.Point(9, 46)
        Me.Button_PD_Plan.Name = "Button_PD_Plan"
        Me.Button_PD_Plan.Size = New System.Drawing.Size(110, 23)
        Me.Button_PD_Plan.TabIndex = 4
        Me.Button_PD_Plan.Text = "View Plan Design"
        Me.Button_PD_Plan.UseVisualStyleBackColor = False
        '
        'Label_PD_LifetimeMaximum
        '
        Label_PD_LifetimeMaximum.BackColor = System.Drawing.Color.Transparent
        Label_PD_LifetimeMaximum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_PD_LifetimeMaximum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_PD_LifetimeMaximum.Location = New System.Drawing.Point(148, 76)
        Me.Label_PD_LifetimeMaximum.Name = "Label_PD_LifetimeMaximum"
        Me.Label_PD_LifetimeMaximum.Size = New System.Drawing.Size(100, 16)
        Me.Label_PD_LifetimeMaximum.TabIndex = 8
        Me.Label_PD_LifetimeMaximum.Text = "Lifetime Maximum"
        '
        'ComboBox_PD_LifetimeMaximum
        '
        ComboBox_PD_LifetimeMaximum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_PD_LifetimeMaximum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_PD_LifetimeMaximum.Location = New System.Drawing.Point(148, 92)
        Me.ComboBox_PD_LifetimeMaximum.Name = "ComboBox_PD_LifetimeMaximum"
        Me.ComboBox_PD_LifetimeMaximum.Size = New System.Drawing.Size(92, 22)
        Me.ComboBox_PD_LifetimeMaximum.TabIndex = 8
        '
        'ComboBox_PD_MM_Coinsurance
        '
        ComboBox_PD_MM_Coinsurance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_PD_MM_Coinsurance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_PD_MM_Coinsurance.Location = New System.Drawing.Point(80, 92)
        Me.ComboBox_PD_MM_Coinsurance.Name = "ComboBox_PD_MM_Coinsurance"
        Me.ComboBox_PD_MM_Coinsurance.Size = New System.Drawing.Size(64, 22)
        Me.ComboBox_PD_MM_Coinsurance.TabIndex = 7
        '
        'Label_PD_Deductible
        '
        Label_PD_Deductible.BackColor = System.Drawing.Color.Transparent
        Label_PD_Deductible.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_PD_Deductible.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_PD_Deductible.Location = New System.Drawing.Point(8, 76)
        Me.Label_PD_Deductible.Name = "Label_PD_Deductible"
        Me.Label_PD_Deductible.Size = New System.Drawing.Size(172, 16)
        Me.Label_PD_Deductible.TabIndex = 4
        Me.Label_PD_Deductible.Text = "Deductible  /  Coinsurance"
        '
        'ComboBox_PD_MM_Deductible
        '
        ComboBox_PD_MM_Deductible.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_PD_MM_Deductible.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_PD_MM_Deductible.Location = New System.Drawing.Point(8, 92)
        Me.ComboBox_PD_MM_Deductible.Name = "ComboBox_PD_MM_Deductible"
        Me.ComboBox_PD_MM_Deductible.Size = New System.Drawing.Size(64, 22)
        Me.ComboBox_PD_MM_Deductible.TabIndex = 6
        '
        'ComboBox_PD_Plan
        '
        ComboBox_PD_Plan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox_PD_Plan.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_PD_Plan.Location = New System.Drawing.Point(9, 18)
        Me.ComboBox_PD_Plan.Name = "ComboBox_PD_Plan"
        Me.ComboBox_PD_Plan.Size = New System.Drawing.Size(232, 22)
        Me.ComboBox_PD_Plan.TabIndex = 2
        '
        'Label_PD_Network
        '
        Label_PD_Network.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label_PD_Network.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_PD_Network.Location = New System.Drawing.Point(8, 120)
        Me.Label_PD_Network.Name = "Label_PD_Network"
        Me.Label_PD_Network.Size = New System.Drawing.Size(52, 16)
        Me.Label_PD_Network.TabIndex = 10
        Me.Label_PD_Network.Text = "Network"
        '
        'Button_PD_SmartTool
        '
        Me.Button_PD_SmartTool.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_PD_SmartTool.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_PD_SmartTool.Location = New System.Drawing.Point(140, 46)
        Me.Button_PD_SmartTool.Name = "Button_PD_SmartTool"
        Me.Button_PD_SmartTool.Size = New System.Drawing.Size(100, 23)
        Me.Button_PD_SmartTool.TabIndex = 3
        Me.Button_PD_SmartTool.Text = "HSA SmartTool"
        Me.Button_PD_SmartTool.Visible = False
        '
        'ComboBox_PD_HSA_DeductibleCoinsurance
        '
        ComboBox_PD_HSA_DeductibleCoinsurance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList

    End Sub

#End Region

End Class
