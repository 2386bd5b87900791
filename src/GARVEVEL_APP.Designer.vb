<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GARVEVEL_APP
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GARVEVEL_APP))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button_BREO_M = New System.Windows.Forms.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape8 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape7 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape6 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RadioButton_SETTINGS = New System.Windows.Forms.RadioButton()
        Me.RadioButton_REAL_TIME = New System.Windows.Forms.RadioButton()
        Me.RadioButton_DOWNLOAD_MEMORY = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FORMAT_MEMORY = New System.Windows.Forms.RadioButton()
        Me.RadioButton_SAVE = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button_READ_SETTINGS = New System.Windows.Forms.Button()
        Me.Button_APLLY_SETTINGS = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_INPUT = New System.Windows.Forms.TextBox()
        Me.Button_CLEAR = New System.Windows.Forms.Button()
        Me.TextBox_SMS_NUMBER = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_SMS_CENTER = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox_OUT1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_ONTIME_OUT1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_OUT2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_ONTIME_OUT2 = New System.Windows.Forms.ComboBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBox_SMS_FRQ = New System.Windows.Forms.TextBox()
        Me.ComboBox_MEM = New System.Windows.Forms.ComboBox()
        Me.TextBox_RADIUS = New System.Windows.Forms.TextBox()
        Me.CheckBox_SMS_CENTER = New System.Windows.Forms.CheckBox()
        Me.RadioButton_RT_ALL = New System.Windows.Forms.RadioButton()
        Me.CheckBox_SMS_ONCS1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_SMS_ONCS2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Low_Power = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RST = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1500
        '
        'Button_BREO_M
        '
        Me.Button_BREO_M.BackColor = System.Drawing.Color.Brown
        Me.Button_BREO_M.Enabled = False
        Me.Button_BREO_M.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_BREO_M.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_BREO_M.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Button_BREO_M.Location = New System.Drawing.Point(9, 33)
        Me.Button_BREO_M.Name = "Button_BREO_M"
        Me.Button_BREO_M.Size = New System.Drawing.Size(88, 50)
        Me.Button_BREO_M.TabIndex = 18
        Me.Button_BREO_M.Text = "GPS-GSM NOT CONNECTED"
        Me.Button_BREO_M.UseVisualStyleBackColor = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape8, Me.RectangleShape7, Me.RectangleShape6, Me.RectangleShape5, Me.RectangleShape4, Me.RectangleShape3, Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(578, 542)
        Me.ShapeContainer1.TabIndex = 19
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape8
        '
        Me.RectangleShape8.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape8.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape8.Name = "RectangleShape8"
        Me.RectangleShape8.Size = New System.Drawing.Size(288, 505)
        '
        'RectangleShape7
        '
        Me.RectangleShape7.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape7.Location = New System.Drawing.Point(-1, 316)
        Me.RectangleShape7.Name = "RectangleShape7"
        Me.RectangleShape7.Size = New System.Drawing.Size(289, 189)
        '
        'RectangleShape6
        '
        Me.RectangleShape6.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape6.Location = New System.Drawing.Point(-1, 316)
        Me.RectangleShape6.Name = "RectangleShape6"
        Me.RectangleShape6.Size = New System.Drawing.Size(581, 189)
        '
        'RectangleShape5
        '
        Me.RectangleShape5.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape5.Location = New System.Drawing.Point(-1, 316)
        Me.RectangleShape5.Name = "RectangleShape5"
        Me.RectangleShape5.Size = New System.Drawing.Size(289, 152)
        '
        'RectangleShape4
        '
        Me.RectangleShape4.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape4.Location = New System.Drawing.Point(0, 316)
        Me.RectangleShape4.Name = "RectangleShape4"
        Me.RectangleShape4.Size = New System.Drawing.Size(581, 152)
        '
        'RectangleShape3
        '
        Me.RectangleShape3.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape3.Location = New System.Drawing.Point(0, 235)
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Size = New System.Drawing.Size(579, 172)
        '
        'RectangleShape2
        '
        Me.RectangleShape2.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape2.Location = New System.Drawing.Point(-2, 115)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(579, 201)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape1.Location = New System.Drawing.Point(-1, 115)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(578, 431)
        '
        'RadioButton_SETTINGS
        '
        Me.RadioButton_SETTINGS.AutoSize = True
        Me.RadioButton_SETTINGS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton_SETTINGS.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.RadioButton_SETTINGS.Location = New System.Drawing.Point(6, 162)
        Me.RadioButton_SETTINGS.Name = "RadioButton_SETTINGS"
        Me.RadioButton_SETTINGS.Size = New System.Drawing.Size(87, 17)
        Me.RadioButton_SETTINGS.TabIndex = 20
        Me.RadioButton_SETTINGS.Text = "SETTINGS"
        Me.ToolTip1.SetToolTip(Me.RadioButton_SETTINGS, "Settings - enables the settings pane")
        Me.RadioButton_SETTINGS.UseVisualStyleBackColor = True
        '
        'RadioButton_REAL_TIME
        '
        Me.RadioButton_REAL_TIME.AutoSize = True
        Me.RadioButton_REAL_TIME.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton_REAL_TIME.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.RadioButton_REAL_TIME.Location = New System.Drawing.Point(6, 208)
        Me.RadioButton_REAL_TIME.Name = "RadioButton_REAL_TIME"
        Me.RadioButton_REAL_TIME.Size = New System.Drawing.Size(102, 17)
        Me.RadioButton_REAL_TIME.TabIndex = 21
        Me.RadioButton_REAL_TIME.Text = "REAL TIME 1"
        Me.ToolTip1.SetToolTip(Me.RadioButton_REAL_TIME, "Real time 1 - the current GPS coordinates are decoded " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and transmitted in real time in short fo" & _
                "rmat i.e. Latitude, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Longitude and Altitude only")
        Me.RadioButton_REAL_TIME.UseVisualStyleBackColor = True
        '
        'RadioButton_DOWNLOAD_MEMORY
        '
        Me.RadioButton_DOWNLOAD_MEMORY.AutoSize = True
        Me.RadioButton_DOWNLOAD_MEMORY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton_DOWNLOAD_MEMORY.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.RadioButton_DOWNLOAD_MEMORY.Location = New System.Drawing.Point(113, 162)
        Me.RadioButton_DOWNLOAD_MEMORY.Name = "RadioButton_DOWNLOAD_MEMORY"
        Me.RadioButton_DOWNLOAD_MEMORY.Size = New System.Drawing.Size(73, 17)
        Me.RadioButton_DOWNLOAD_MEMORY.TabIndex = 22
        Me.RadioButton_DOWNLOAD_MEMORY.Text = "DL MEM"
        Me.ToolTip1.SetToolTip(Me.RadioButton_DOWNLOAD_MEMORY, "DL Mem- Download the trip " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "data from the memory")
        Me.RadioButton_DOWNLOAD_MEMORY.UseVisualStyleBackColor = True
        '
        'RadioButton_FORMAT_MEMORY
        '
        Me.RadioButton_FORMAT_MEMORY.AutoSize = True
        Me.RadioButton_FORMAT_MEMORY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton_FORMAT_MEMORY.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.RadioButton_FORMAT_MEMORY.Location = New System.Drawing.Point(113, 185)
        Me.RadioButton_FORMAT_MEMORY.Name = "RadioButton_FORMAT_MEMORY"
        Me.RadioButton_FORMAT_MEMORY.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton_FORMAT_MEMORY.TabIndex = 23
        Me.RadioButton_FORMAT_MEMORY.Text = "FORMAT MEM"
        Me.ToolTip1.SetToolTip(Me.RadioButton_FORMAT_MEMORY, "Format Mem - Clear the memory. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "There’s no real need to clear it before " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "each trip" & _
                " as old data will be overwritten.")
        Me.RadioButton_FORMAT_MEMORY.UseVisualStyleBackColor = True
        '
        'RadioButton_SAVE
        '
        Me.RadioButton_SAVE.AutoSize = True
        Me.RadioButton_SAVE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton_SAVE.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.RadioButton_SAVE.Location = New System.Drawing.Point(6, 185)
        Me.RadioButton_SAVE.Name = "RadioButton_SAVE"
        Me.RadioButton_SAVE.Size = New System.Drawing.Size(87, 17)
        Me.RadioButton_SAVE.TabIndex = 25
        Me.RadioButton_SAVE.Text = "SAVE FILE"
        Me.ToolTip1.SetToolTip(Me.RadioButton_SAVE, "Save - save the data from the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "text box into a text file")
        Me.RadioButton_SAVE.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Location = New System.Drawing.Point(49, 127)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 20)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "MAIN MENUE"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label2.Location = New System.Drawing.Point(69, 241)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 18)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "SETTINGS"
        '
        'Button_READ_SETTINGS
        '
        Me.Button_READ_SETTINGS.Location = New System.Drawing.Point(13, 270)
        Me.Button_READ_SETTINGS.Name = "Button_READ_SETTINGS"
        Me.Button_READ_SETTINGS.Size = New System.Drawing.Size(88, 23)
        Me.Button_READ_SETTINGS.TabIndex = 28
        Me.Button_READ_SETTINGS.Text = "READ"
        Me.ToolTip1.SetToolTip(Me.Button_READ_SETTINGS, "Click to read the settings")
        Me.Button_READ_SETTINGS.UseVisualStyleBackColor = True
        '
        'Button_APLLY_SETTINGS
        '
        Me.Button_APLLY_SETTINGS.Location = New System.Drawing.Point(115, 270)
        Me.Button_APLLY_SETTINGS.Name = "Button_APLLY_SETTINGS"
        Me.Button_APLLY_SETTINGS.Size = New System.Drawing.Size(88, 23)
        Me.Button_APLLY_SETTINGS.TabIndex = 29
        Me.Button_APLLY_SETTINGS.Text = "APPLY"
        Me.ToolTip1.SetToolTip(Me.Button_APLLY_SETTINGS, "Click to apply the settings")
        Me.Button_APLLY_SETTINGS.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Location = New System.Drawing.Point(110, 324)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 16)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "OUTPUT 1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label4.Location = New System.Drawing.Point(55, 357)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 16)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "FIRE MODE"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label8.Location = New System.Drawing.Point(399, 324)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 16)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "OUTPUT 2"
        '
        'TextBox_INPUT
        '
        Me.TextBox_INPUT.BackColor = System.Drawing.Color.Navy
        Me.TextBox_INPUT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_INPUT.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox_INPUT.Location = New System.Drawing.Point(227, 0)
        Me.TextBox_INPUT.Multiline = True
        Me.TextBox_INPUT.Name = "TextBox_INPUT"
        Me.TextBox_INPUT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_INPUT.Size = New System.Drawing.Size(351, 317)
        Me.TextBox_INPUT.TabIndex = 71
        Me.TextBox_INPUT.WordWrap = False
        '
        'Button_CLEAR
        '
        Me.Button_CLEAR.Location = New System.Drawing.Point(121, 47)
        Me.Button_CLEAR.Name = "Button_CLEAR"
        Me.Button_CLEAR.Size = New System.Drawing.Size(88, 23)
        Me.Button_CLEAR.TabIndex = 72
        Me.Button_CLEAR.Text = "CLEAR"
        Me.ToolTip1.SetToolTip(Me.Button_CLEAR, "Clear the text box")
        Me.Button_CLEAR.UseVisualStyleBackColor = True
        '
        'TextBox_SMS_NUMBER
        '
        Me.TextBox_SMS_NUMBER.Location = New System.Drawing.Point(15, 438)
        Me.TextBox_SMS_NUMBER.MaxLength = 20
        Me.TextBox_SMS_NUMBER.Name = "TextBox_SMS_NUMBER"
        Me.TextBox_SMS_NUMBER.Size = New System.Drawing.Size(160, 20)
        Me.TextBox_SMS_NUMBER.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.TextBox_SMS_NUMBER, "The SMS destination phone number. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The format is: " & _
                " " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<+><country code><area code><number>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "example: +11234567890 ")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label13.Location = New System.Drawing.Point(200, 357)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 16)
        Me.Label13.TabIndex = 106
        Me.Label13.Text = "ON TIME"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label5.Location = New System.Drawing.Point(489, 357)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 16)
        Me.Label5.TabIndex = 111
        Me.Label5.Text = "ON TIME"
        '
        'TextBox_SMS_CENTER
        '
        Me.TextBox_SMS_CENTER.Location = New System.Drawing.Point(303, 438)
        Me.TextBox_SMS_CENTER.MaxLength = 20
        Me.TextBox_SMS_CENTER.Name = "TextBox_SMS_CENTER"
        Me.TextBox_SMS_CENTER.Size = New System.Drawing.Size(160, 20)
        Me.TextBox_SMS_CENTER.TabIndex = 109
        Me.ToolTip1.SetToolTip(Me.TextBox_SMS_CENTER, "The SMS center phone number. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The format is: " & _
                " " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<+><country code><area code><number>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "example: +11234567890 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*This is rarely needed nowadays.")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label6.Location = New System.Drawing.Point(343, 357)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 16)
        Me.Label6.TabIndex = 108
        Me.Label6.Text = "FIRE MODE"
        '
        'ComboBox_OUT1
        '
        Me.ComboBox_OUT1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_OUT1.FormattingEnabled = True
        Me.ComboBox_OUT1.Items.AddRange(New Object() {"DISABLED", "ONE TIME", "EVERY 15 SEC", "EVERY 30 SEC", "EVERY 60 SEC", "EVERY 120 SEC", "CONTINUOUS"})
        Me.ComboBox_OUT1.Location = New System.Drawing.Point(15, 375)
        Me.ComboBox_OUT1.Name = "ComboBox_OUT1"
        Me.ComboBox_OUT1.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox_OUT1.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.ComboBox_OUT1, resources.GetString("ComboBox_OUT1.ToolTip"))
        '
        'ComboBox_ONTIME_OUT1
        '
        Me.ComboBox_ONTIME_OUT1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ONTIME_OUT1.FormattingEnabled = True
        Me.ComboBox_ONTIME_OUT1.Items.AddRange(New Object() {"0.1 sec", "0.2 sec", "0.5 sec", "0.8 sec", "1.0 sec", "1.5 sec", "2.0 sec", "2.5 sec", "3.0 sec", "3.5 sec", "4.0 sec", "4.5 sec", "5.0 sec"})
        Me.ComboBox_ONTIME_OUT1.Location = New System.Drawing.Point(184, 375)
        Me.ComboBox_ONTIME_OUT1.Name = "ComboBox_ONTIME_OUT1"
        Me.ComboBox_ONTIME_OUT1.Size = New System.Drawing.Size(94, 21)
        Me.ComboBox_ONTIME_OUT1.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.ComboBox_ONTIME_OUT1, "How long the output will stay enabled" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*This f" & _
                "ield is ignored if continuous " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "fire mode was selected ")
        '
        'ComboBox_OUT2
        '
        Me.ComboBox_OUT2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_OUT2.FormattingEnabled = True
        Me.ComboBox_OUT2.Items.AddRange(New Object() {"DISABLED", "ONE TIME", "EVERY 15 SEC", "EVERY 30 SEC", "EVERY 60 SEC", "EVERY 120 SEC", "CONTINUOUS"})
        Me.ComboBox_OUT2.Location = New System.Drawing.Point(303, 375)
        Me.ComboBox_OUT2.Name = "ComboBox_OUT2"
        Me.ComboBox_OUT2.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox_OUT2.TabIndex = 123
        Me.ToolTip1.SetToolTip(Me.ComboBox_OUT2, resources.GetString("ComboBox_OUT2.ToolTip"))
        '
        'ComboBox_ONTIME_OUT2
        '
        Me.ComboBox_ONTIME_OUT2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ONTIME_OUT2.FormattingEnabled = True
        Me.ComboBox_ONTIME_OUT2.Items.AddRange(New Object() {"0.1 sec", "0.2 sec", "0.5 sec", "0.8 sec", "1.0 sec", "1.5 sec", "2.0 sec", "2.5 sec", "3.0 sec", "3.5 sec", "4.0 sec", "4.5 sec", "5.0 sec"})
        Me.ComboBox_ONTIME_OUT2.Location = New System.Drawing.Point(473, 375)
        Me.ComboBox_ONTIME_OUT2.Name = "ComboBox_ONTIME_OUT2"
        Me.ComboBox_ONTIME_OUT2.Size = New System.Drawing.Size(94, 21)
        Me.ComboBox_ONTIME_OUT2.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.ComboBox_ONTIME_OUT2, "How long the output will stay enabled" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*This f" & _
                "ield is ignored if continuous " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "fire mode was selected ")
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 130)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton1.TabIndex = 127
        Me.RadioButton1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButton1, "Idle - check to disable the active menus")
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TextBox_SMS_FRQ
        '
        Me.TextBox_SMS_FRQ.Location = New System.Drawing.Point(184, 438)
        Me.TextBox_SMS_FRQ.Name = "TextBox_SMS_FRQ"
        Me.TextBox_SMS_FRQ.Size = New System.Drawing.Size(94, 20)
        Me.TextBox_SMS_FRQ.TabIndex = 131
        Me.ToolTip1.SetToolTip(Me.TextBox_SMS_FRQ, "How often (in seconds) the system " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "will send status messages" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min 10" & _
                " / Max 65000")
        '
        'ComboBox_MEM
        '
        Me.ComboBox_MEM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MEM.FormattingEnabled = True
        Me.ComboBox_MEM.Items.AddRange(New Object() {"1 sec", "2 sec", "5 sec", "10 sec", "15 sec", "30 sec", "45 sec", "60 sec", "90 sec", "120 sec", "150 sec", "180 sec", "240 sec"})
        Me.ComboBox_MEM.Location = New System.Drawing.Point(473, 475)
        Me.ComboBox_MEM.Name = "ComboBox_MEM"
        Me.ComboBox_MEM.Size = New System.Drawing.Size(94, 21)
        Me.ComboBox_MEM.TabIndex = 136
        Me.ToolTip1.SetToolTip(Me.ComboBox_MEM, "How often to write the current " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "coordinates in the memory. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "At 1 second, th" & _
                "e maximum recording " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "time is about an hour.")
        '
        'TextBox_RADIUS
        '
        Me.TextBox_RADIUS.Location = New System.Drawing.Point(184, 475)
        Me.TextBox_RADIUS.Name = "TextBox_RADIUS"
        Me.TextBox_RADIUS.Size = New System.Drawing.Size(94, 20)
        Me.TextBox_RADIUS.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.TextBox_RADIUS, "The distance in meters in any direction from " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the starting point, that will trigger an automa" & _
                "tic " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "message if it was reached.")
        '
        'CheckBox_SMS_CENTER
        '
        Me.CheckBox_SMS_CENTER.AutoSize = True
        Me.CheckBox_SMS_CENTER.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.CheckBox_SMS_CENTER.Location = New System.Drawing.Point(493, 440)
        Me.CheckBox_SMS_CENTER.Name = "CheckBox_SMS_CENTER"
        Me.CheckBox_SMS_CENTER.Size = New System.Drawing.Size(68, 17)
        Me.CheckBox_SMS_CENTER.TabIndex = 130
        Me.CheckBox_SMS_CENTER.Text = "ENABLE"
        Me.ToolTip1.SetToolTip(Me.CheckBox_SMS_CENTER, "Enable/disable the SMS center phone number." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*This" & _
                " is rarely needed nowadays.")
        Me.CheckBox_SMS_CENTER.UseVisualStyleBackColor = True
        '
        'RadioButton_RT_ALL
        '
        Me.RadioButton_RT_ALL.AutoSize = True
        Me.RadioButton_RT_ALL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton_RT_ALL.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.RadioButton_RT_ALL.Location = New System.Drawing.Point(113, 208)
        Me.RadioButton_RT_ALL.Name = "RadioButton_RT_ALL"
        Me.RadioButton_RT_ALL.Size = New System.Drawing.Size(102, 17)
        Me.RadioButton_RT_ALL.TabIndex = 133
        Me.RadioButton_RT_ALL.Text = "REAL TIME 2"
        Me.ToolTip1.SetToolTip(Me.RadioButton_RT_ALL, "Real time 2 - the current GPS information is " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "transferred in real time without any post pr" & _
                "ocessing " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "i.e. all NMEA messages are shown")
        Me.RadioButton_RT_ALL.UseVisualStyleBackColor = True
        '
        'CheckBox_SMS_ONCS1
        '
        Me.CheckBox_SMS_ONCS1.AutoSize = True
        Me.CheckBox_SMS_ONCS1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.CheckBox_SMS_ONCS1.Location = New System.Drawing.Point(15, 518)
        Me.CheckBox_SMS_ONCS1.Name = "CheckBox_SMS_ONCS1"
        Me.CheckBox_SMS_ONCS1.Size = New System.Drawing.Size(132, 17)
        Me.CheckBox_SMS_ONCS1.TabIndex = 134
        Me.CheckBox_SMS_ONCS1.Text = "SMS ON S1 CHANGE"
        Me.ToolTip1.SetToolTip(Me.CheckBox_SMS_ONCS1, "An automatic message will be sent " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "every time when the logical status " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of S" & _
                "1 input has changed - this is " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to say when it  opens or closes. ")
        Me.CheckBox_SMS_ONCS1.UseVisualStyleBackColor = True
        '
        'CheckBox_SMS_ONCS2
        '
        Me.CheckBox_SMS_ONCS2.AutoSize = True
        Me.CheckBox_SMS_ONCS2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.CheckBox_SMS_ONCS2.Location = New System.Drawing.Point(150, 518)
        Me.CheckBox_SMS_ONCS2.Name = "CheckBox_SMS_ONCS2"
        Me.CheckBox_SMS_ONCS2.Size = New System.Drawing.Size(132, 17)
        Me.CheckBox_SMS_ONCS2.TabIndex = 135
        Me.CheckBox_SMS_ONCS2.Text = "SMS ON S2 CHANGE"
        Me.ToolTip1.SetToolTip(Me.CheckBox_SMS_ONCS2, "An automatic message will be sent " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "every time when the logical status " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of S" & _
                "2 input has changed - this is " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to say when it  opens or closes. ")
        Me.CheckBox_SMS_ONCS2.UseVisualStyleBackColor = True
        '
        'CheckBox_Low_Power
        '
        Me.CheckBox_Low_Power.AutoSize = True
        Me.CheckBox_Low_Power.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.CheckBox_Low_Power.Location = New System.Drawing.Point(285, 518)
        Me.CheckBox_Low_Power.Name = "CheckBox_Low_Power"
        Me.CheckBox_Low_Power.Size = New System.Drawing.Size(130, 17)
        Me.CheckBox_Low_Power.TabIndex = 140
        Me.CheckBox_Low_Power.Text = "LOW POWER MODE"
        Me.ToolTip1.SetToolTip(Me.CheckBox_Low_Power, resources.GetString("CheckBox_Low_Power.ToolTip"))
        Me.CheckBox_Low_Power.UseVisualStyleBackColor = True
        '
        'CheckBox_RST
        '
        Me.CheckBox_RST.AutoSize = True
        Me.CheckBox_RST.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.CheckBox_RST.Location = New System.Drawing.Point(418, 518)
        Me.CheckBox_RST.Name = "CheckBox_RST"
        Me.CheckBox_RST.Size = New System.Drawing.Size(157, 17)
        Me.CheckBox_RST.TabIndex = 141
        Me.CheckBox_RST.Text = "RST ON NETWORK LOSS"
        Me.ToolTip1.SetToolTip(Me.CheckBox_RST, resources.GetString("CheckBox_RST.ToolTip"))
        Me.CheckBox_RST.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label7.Location = New System.Drawing.Point(20, 419)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 16)
        Me.Label7.TabIndex = 128
        Me.Label7.Text = "SMS PHONE NUMBER"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label9.Location = New System.Drawing.Point(304, 419)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(158, 16)
        Me.Label9.TabIndex = 129
        Me.Label9.Text = "SMS CENTER NUMBER"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label10.Location = New System.Drawing.Point(197, 419)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 16)
        Me.Label10.TabIndex = 132
        Me.Label10.Text = "SMS FRQ"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label11.Location = New System.Drawing.Point(304, 477)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(168, 16)
        Me.Label11.TabIndex = 137
        Me.Label11.Text = "MEMORY REC INTERVAL"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label12.Location = New System.Drawing.Point(20, 477)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(142, 16)
        Me.Label12.TabIndex = 138
        Me.Label12.Text = "BORDER RADIUS (m)"
        '
        'GARVEVEL_APP
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(578, 542)
        Me.Controls.Add(Me.CheckBox_RST)
        Me.Controls.Add(Me.CheckBox_Low_Power)
        Me.Controls.Add(Me.TextBox_RADIUS)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ComboBox_MEM)
        Me.Controls.Add(Me.CheckBox_SMS_ONCS2)
        Me.Controls.Add(Me.CheckBox_SMS_ONCS1)
        Me.Controls.Add(Me.RadioButton_RT_ALL)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox_SMS_FRQ)
        Me.Controls.Add(Me.CheckBox_SMS_CENTER)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.ComboBox_ONTIME_OUT2)
        Me.Controls.Add(Me.ComboBox_OUT2)
        Me.Controls.Add(Me.ComboBox_ONTIME_OUT1)
        Me.Controls.Add(Me.ComboBox_OUT1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox_SMS_CENTER)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Button_CLEAR)
        Me.Controls.Add(Me.TextBox_INPUT)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox_SMS_NUMBER)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button_APLLY_SETTINGS)
        Me.Controls.Add(Me.Button_READ_SETTINGS)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RadioButton_SAVE)
        Me.Controls.Add(Me.RadioButton_FORMAT_MEMORY)
        Me.Controls.Add(Me.RadioButton_DOWNLOAD_MEMORY)
        Me.Controls.Add(Me.RadioButton_REAL_TIME)
        Me.Controls.Add(Me.RadioButton_SETTINGS)
        Me.Controls.Add(Me.Button_BREO_M)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(584, 570)
        Me.MinimumSize = New System.Drawing.Size(584, 570)
        Me.Name = "GARVEVEL_APP"
        Me.Text = "GARVEVEL  GPS-GSM TRACKING  (Alex Morgan ©) "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button_BREO_M As System.Windows.Forms.Button
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RadioButton_SETTINGS As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_REAL_TIME As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_DOWNLOAD_MEMORY As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_FORMAT_MEMORY As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_SAVE As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button_READ_SETTINGS As System.Windows.Forms.Button
    Friend WithEvents Button_APLLY_SETTINGS As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox_INPUT As System.Windows.Forms.TextBox
    Friend WithEvents Button_CLEAR As System.Windows.Forms.Button
    Friend WithEvents TextBox_SMS_NUMBER As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox_SMS_CENTER As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_OUT1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_ONTIME_OUT1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_OUT2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_ONTIME_OUT2 As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape3 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_SMS_CENTER As System.Windows.Forms.CheckBox
    Friend WithEvents RectangleShape5 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape4 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents TextBox_SMS_FRQ As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_RT_ALL As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_SMS_ONCS1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_SMS_ONCS2 As System.Windows.Forms.CheckBox
    Friend WithEvents RectangleShape7 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape6 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ComboBox_MEM As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents RectangleShape8 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox_RADIUS As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_Low_Power As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RST As System.Windows.Forms.CheckBox

End Class
