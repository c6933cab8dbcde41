<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.PanelHeaderCenter = New System.Windows.Forms.Panel()
        Me.PanelHeaderLeft = New System.Windows.Forms.Panel()
        Me.lblFormCaption = New System.Windows.Forms.Label()
        Me.PanelHeaderRight = New System.Windows.Forms.Panel()
        Me.lblDemo = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.PanelDatabase = New System.Windows.Forms.Panel()
        Me.PanelDatabaseConnect = New System.Windows.Forms.Panel()
        Me.lblDataBasePort = New System.Windows.Forms.Label()
        Me.lblDataBaseIP = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PanelValidator = New System.Windows.Forms.Panel()
        Me.PanelValidatorConnect = New System.Windows.Forms.Panel()
        Me.lblValidatorPort = New System.Windows.Forms.Label()
        Me.lblValidatorIP = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelClient = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PanelTextCheck = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PanelGrade = New System.Windows.Forms.Panel()
        Me.lblGrade = New System.Windows.Forms.Label()
        Me.PanelImage = New System.Windows.Forms.Panel()
        Me.pbScan = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblMatchstring = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblOCR = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tbReference = New System.Windows.Forms.TextBox()
        Me.lblReferenceSearch = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblGradeRmax = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblGradeRmin = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblGradeUEC = New System.Windows.Forms.Label()
        Me.lblGradeGNU = New System.Windows.Forms.Label()
        Me.lblGradeANU = New System.Windows.Forms.Label()
        Me.lblGradeSC = New System.Windows.Forms.Label()
        Me.lblGradeUECP = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblGradeGNUP = New System.Windows.Forms.Label()
        Me.lblGradeANUP = New System.Windows.Forms.Label()
        Me.lblGradeFPD = New System.Windows.Forms.Label()
        Me.lblGradeRM = New System.Windows.Forms.Label()
        Me.lblGradeMOD = New System.Windows.Forms.Label()
        Me.lblGradeSCP = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Status_Anzeige = New System.Windows.Forms.Button()
        Me.btnJob = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.lblError = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PanelHeader.SuspendLayout()
        Me.PanelHeaderLeft.SuspendLayout()
        Me.PanelHeaderRight.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDatabase.SuspendLayout()
        Me.PanelValidator.SuspendLayout()
        Me.PanelClient.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.PanelGrade.SuspendLayout()
        Me.PanelImage.SuspendLayout()
        CType(Me.pbScan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelHeader
        '
        Me.PanelHeader.BackColor = System.Drawing.Color.DarkGray
        Me.PanelHeader.Controls.Add(Me.PanelHeaderCenter)
        Me.PanelHeader.Controls.Add(Me.PanelHeaderLeft)
        Me.PanelHeader.Controls.Add(Me.PanelHeaderRight)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Size = New System.Drawing.Size(1290, 60)
        Me.PanelHeader.TabIndex = 4
        '
        'PanelHeaderCenter
        '
        Me.PanelHeaderCenter.BackColor = System.Drawing.Color.Gray
        Me.PanelHeaderCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHeaderCenter.Location = New System.Drawing.Point(406, 0)
        Me.PanelHeaderCenter.Name = "PanelHeaderCenter"
        Me.PanelHeaderCenter.Size = New System.Drawing.Size(584, 60)
        Me.PanelHeaderCenter.TabIndex = 34
        '
        'PanelHeaderLeft
        '
        Me.PanelHeaderLeft.BackColor = System.Drawing.Color.Gray
        Me.PanelHeaderLeft.Controls.Add(Me.lblFormCaption)
        Me.PanelHeaderLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelHeaderLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeaderLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelHeaderLeft.Name = "PanelHeaderLeft"
        Me.PanelHeaderLeft.Size = New System.Drawing.Size(406, 60)
        Me.PanelHeaderLeft.TabIndex = 33
        '
        'lblFormCaption
        '
        Me.lblFormCaption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFormCaption.Font = New System.Drawing.Font("Segoe UI", 27.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormCaption.ForeColor = System.Drawing.Color.White
        Me.lblFormCaption.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFormCaption.Location = New System.Drawing.Point(0, 0)
        Me.lblFormCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFormCaption.Name = "lblFormCaption"
        Me.lblFormCaption.Size = New System.Drawing.Size(406, 60)
        Me.lblFormCaption.TabIndex = 28
        Me.lblFormCaption.Text = "CQvalidator"
        Me.lblFormCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelHeaderRight
        '
        Me.PanelHeaderRight.Controls.Add(Me.lblDemo)
        Me.PanelHeaderRight.Controls.Add(Me.PictureBox1)
        Me.PanelHeaderRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelHeaderRight.Location = New System.Drawing.Point(990, 0)
        Me.PanelHeaderRight.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelHeaderRight.Name = "PanelHeaderRight"
        Me.PanelHeaderRight.Padding = New System.Windows.Forms.Padding(5, 5, 30, 5)
        Me.PanelHeaderRight.Size = New System.Drawing.Size(300, 60)
        Me.PanelHeaderRight.TabIndex = 29
        '
        'lblDemo
        '
        Me.lblDemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDemo.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblDemo.ForeColor = System.Drawing.Color.White
        Me.lblDemo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDemo.Location = New System.Drawing.Point(5, 5)
        Me.lblDemo.Name = "lblDemo"
        Me.lblDemo.Size = New System.Drawing.Size(265, 50)
        Me.lblDemo.TabIndex = 27
        Me.lblDemo.Text = "Demo Version"
        Me.lblDemo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(265, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnStop.FlatAppearance.BorderSize = 0
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStop.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStop.ForeColor = System.Drawing.Color.Black
        Me.btnStop.Location = New System.Drawing.Point(0, 306)
        Me.btnStop.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(388, 94)
        Me.btnStop.TabIndex = 36
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = False
        '
        'btnStart
        '
        Me.btnStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnStart.FlatAppearance.BorderSize = 0
        Me.btnStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStart.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart.ForeColor = System.Drawing.Color.Black
        Me.btnStart.Location = New System.Drawing.Point(0, 206)
        Me.btnStart.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(388, 94)
        Me.btnStart.TabIndex = 35
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'PanelDatabase
        '
        Me.PanelDatabase.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.PanelDatabase.Controls.Add(Me.PanelDatabaseConnect)
        Me.PanelDatabase.Controls.Add(Me.lblDataBasePort)
        Me.PanelDatabase.Controls.Add(Me.lblDataBaseIP)
        Me.PanelDatabase.Controls.Add(Me.Label11)
        Me.PanelDatabase.Controls.Add(Me.Label12)
        Me.PanelDatabase.Controls.Add(Me.Label13)
        Me.PanelDatabase.Location = New System.Drawing.Point(0, 137)
        Me.PanelDatabase.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.PanelDatabase.Name = "PanelDatabase"
        Me.PanelDatabase.Size = New System.Drawing.Size(442, 125)
        Me.PanelDatabase.TabIndex = 1
        '
        'PanelDatabaseConnect
        '
        Me.PanelDatabaseConnect.BackColor = System.Drawing.Color.OrangeRed
        Me.PanelDatabaseConnect.Location = New System.Drawing.Point(330, 29)
        Me.PanelDatabaseConnect.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelDatabaseConnect.Name = "PanelDatabaseConnect"
        Me.PanelDatabaseConnect.Size = New System.Drawing.Size(70, 70)
        Me.PanelDatabaseConnect.TabIndex = 36
        '
        'lblDataBasePort
        '
        Me.lblDataBasePort.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataBasePort.ForeColor = System.Drawing.Color.Black
        Me.lblDataBasePort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDataBasePort.Location = New System.Drawing.Point(71, 80)
        Me.lblDataBasePort.Name = "lblDataBasePort"
        Me.lblDataBasePort.Size = New System.Drawing.Size(243, 25)
        Me.lblDataBasePort.TabIndex = 43
        Me.lblDataBasePort.Text = "Validierer"
        '
        'lblDataBaseIP
        '
        Me.lblDataBaseIP.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataBaseIP.ForeColor = System.Drawing.Color.Black
        Me.lblDataBaseIP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDataBaseIP.Location = New System.Drawing.Point(71, 45)
        Me.lblDataBaseIP.Name = "lblDataBaseIP"
        Me.lblDataBaseIP.Size = New System.Drawing.Size(243, 25)
        Me.lblDataBaseIP.TabIndex = 42
        Me.lblDataBaseIP.Text = "Validierer"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(20, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 25)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "Port:"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(20, 45)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 25)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "IP:"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(20, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(122, 25)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "Datenbank"
        '
        'PanelValidator
        '
        Me.PanelValidator.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.PanelValidator.Controls.Add(Me.PanelValidatorConnect)
        Me.PanelValidator.Controls.Add(Me.lblValidatorPort)
        Me.PanelValidator.Controls.Add(Me.lblValidatorIP)
        Me.PanelValidator.Controls.Add(Me.Label6)
        Me.PanelValidator.Controls.Add(Me.Label5)
        Me.PanelValidator.Controls.Add(Me.Label4)
        Me.PanelValidator.Location = New System.Drawing.Point(0, 6)
        Me.PanelValidator.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelValidator.Name = "PanelValidator"
        Me.PanelValidator.Size = New System.Drawing.Size(442, 125)
        Me.PanelValidator.TabIndex = 0
        '
        'PanelValidatorConnect
        '
        Me.PanelValidatorConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelValidatorConnect.BackColor = System.Drawing.Color.ForestGreen
        Me.PanelValidatorConnect.Location = New System.Drawing.Point(330, 29)
        Me.PanelValidatorConnect.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelValidatorConnect.Name = "PanelValidatorConnect"
        Me.PanelValidatorConnect.Size = New System.Drawing.Size(70, 70)
        Me.PanelValidatorConnect.TabIndex = 36
        '
        'lblValidatorPort
        '
        Me.lblValidatorPort.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValidatorPort.ForeColor = System.Drawing.Color.Black
        Me.lblValidatorPort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblValidatorPort.Location = New System.Drawing.Point(71, 80)
        Me.lblValidatorPort.Name = "lblValidatorPort"
        Me.lblValidatorPort.Size = New System.Drawing.Size(243, 25)
        Me.lblValidatorPort.TabIndex = 43
        Me.lblValidatorPort.Text = "Validierer"
        '
        'lblValidatorIP
        '
        Me.lblValidatorIP.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValidatorIP.ForeColor = System.Drawing.Color.Black
        Me.lblValidatorIP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblValidatorIP.Location = New System.Drawing.Point(71, 45)
        Me.lblValidatorIP.Name = "lblValidatorIP"
        Me.lblValidatorIP.Size = New System.Drawing.Size(243, 25)
        Me.lblValidatorIP.TabIndex = 42
        Me.lblValidatorIP.Text = "Validierer"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(20, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 25)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Port:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(20, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 25)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "IP:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(20, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 30)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "Validierer"
        '
        'PanelClient
        '
        Me.PanelClient.BackColor = System.Drawing.Color.White
        Me.PanelClient.Controls.Add(Me.Panel5)
        Me.PanelClient.Controls.Add(Me.Panel4)
        Me.PanelClient.Controls.Add(Me.Panel6)
        Me.PanelClient.Controls.Add(Me.Panel3)
        Me.PanelClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelClient.Location = New System.Drawing.Point(0, 60)
        Me.PanelClient.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelClient.Name = "PanelClient"
        Me.PanelClient.Size = New System.Drawing.Size(1290, 897)
        Me.PanelClient.TabIndex = 34
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel5.Controls.Add(Me.Panel12)
        Me.Panel5.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel5.Controls.Add(Me.PanelImage)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(454, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(436, 847)
        Me.Panel5.TabIndex = 50
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(0, 663)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(436, 35)
        Me.Panel12.TabIndex = 53
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel14, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel13, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 698)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(436, 149)
        Me.TableLayoutPanel1.TabIndex = 52
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel14.Controls.Add(Me.Label20)
        Me.Panel14.Controls.Add(Me.PanelTextCheck)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel14.Location = New System.Drawing.Point(221, 6)
        Me.Panel14.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(215, 137)
        Me.Panel14.TabIndex = 52
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(59, 10)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(99, 21)
        Me.Label20.TabIndex = 51
        Me.Label20.Text = "Textprüfung"
        '
        'PanelTextCheck
        '
        Me.PanelTextCheck.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelTextCheck.BackColor = System.Drawing.Color.ForestGreen
        Me.PanelTextCheck.Location = New System.Drawing.Point(67, 43)
        Me.PanelTextCheck.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelTextCheck.Name = "PanelTextCheck"
        Me.PanelTextCheck.Size = New System.Drawing.Size(80, 80)
        Me.PanelTextCheck.TabIndex = 50
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel13.Controls.Add(Me.Label19)
        Me.Panel13.Controls.Add(Me.PanelGrade)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Location = New System.Drawing.Point(0, 6)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(215, 137)
        Me.Panel13.TabIndex = 51
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(57, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(108, 21)
        Me.Label19.TabIndex = 50
        Me.Label19.Text = "Codeprüfung"
        '
        'PanelGrade
        '
        Me.PanelGrade.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelGrade.BackColor = System.Drawing.Color.ForestGreen
        Me.PanelGrade.Controls.Add(Me.lblGrade)
        Me.PanelGrade.Location = New System.Drawing.Point(67, 43)
        Me.PanelGrade.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelGrade.Name = "PanelGrade"
        Me.PanelGrade.Size = New System.Drawing.Size(80, 80)
        Me.PanelGrade.TabIndex = 49
        '
        'lblGrade
        '
        Me.lblGrade.BackColor = System.Drawing.Color.Transparent
        Me.lblGrade.Font = New System.Drawing.Font("Segoe UI", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrade.ForeColor = System.Drawing.Color.White
        Me.lblGrade.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGrade.Location = New System.Drawing.Point(8, -7)
        Me.lblGrade.Name = "lblGrade"
        Me.lblGrade.Size = New System.Drawing.Size(69, 75)
        Me.lblGrade.TabIndex = 46
        Me.lblGrade.Text = "4"
        Me.lblGrade.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelImage
        '
        Me.PanelImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.PanelImage.Controls.Add(Me.pbScan)
        Me.PanelImage.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelImage.Location = New System.Drawing.Point(0, 0)
        Me.PanelImage.Name = "PanelImage"
        Me.PanelImage.Padding = New System.Windows.Forms.Padding(20)
        Me.PanelImage.Size = New System.Drawing.Size(436, 663)
        Me.PanelImage.TabIndex = 48
        '
        'pbScan
        '
        Me.pbScan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbScan.InitialImage = Nothing
        Me.pbScan.Location = New System.Drawing.Point(20, 20)
        Me.pbScan.Name = "pbScan"
        Me.pbScan.Size = New System.Drawing.Size(396, 623)
        Me.pbScan.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbScan.TabIndex = 47
        Me.pbScan.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Panel8)
        Me.Panel4.Controls.Add(Me.Panel2)
        Me.Panel4.Controls.Add(Me.Panel7)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(6)
        Me.Panel4.Size = New System.Drawing.Size(454, 847)
        Me.Panel4.TabIndex = 53
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Panel1)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(6, 91)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Panel8.Size = New System.Drawing.Size(442, 488)
        Me.Panel8.TabIndex = 54
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblMatchstring)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblOCR)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.lblValue)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblCount)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 6)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(6)
        Me.Panel1.Size = New System.Drawing.Size(442, 482)
        Me.Panel1.TabIndex = 44
        '
        'lblMatchstring
        '
        Me.lblMatchstring.BackColor = System.Drawing.Color.White
        Me.lblMatchstring.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatchstring.ForeColor = System.Drawing.Color.Black
        Me.lblMatchstring.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMatchstring.Location = New System.Drawing.Point(15, 411)
        Me.lblMatchstring.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMatchstring.Name = "lblMatchstring"
        Me.lblMatchstring.Size = New System.Drawing.Size(400, 70)
        Me.lblMatchstring.TabIndex = 48
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(16, 386)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(98, 21)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "Matchstring"
        '
        'lblOCR
        '
        Me.lblOCR.BackColor = System.Drawing.Color.White
        Me.lblOCR.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOCR.ForeColor = System.Drawing.Color.Black
        Me.lblOCR.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblOCR.Location = New System.Drawing.Point(15, 271)
        Me.lblOCR.Margin = New System.Windows.Forms.Padding(0)
        Me.lblOCR.Name = "lblOCR"
        Me.lblOCR.Size = New System.Drawing.Size(403, 110)
        Me.lblOCR.TabIndex = 46
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(20, 244)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(76, 21)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "Text OCR"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(20, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 21)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "Auswertung"
        '
        'lblValue
        '
        Me.lblValue.BackColor = System.Drawing.Color.White
        Me.lblValue.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValue.ForeColor = System.Drawing.Color.Black
        Me.lblValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblValue.Location = New System.Drawing.Point(15, 171)
        Me.lblValue.Margin = New System.Windows.Forms.Padding(0)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(403, 70)
        Me.lblValue.TabIndex = 41
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(20, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(294, 21)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Anzahl Messungen - Scan / Decode / Text"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(20, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 21)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Codeinhalt"
        '
        'lblCount
        '
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Black
        Me.lblCount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCount.Location = New System.Drawing.Point(20, 77)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(380, 60)
        Me.lblCount.TabIndex = 43
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel2.Controls.Add(Me.tbReference)
        Me.Panel2.Controls.Add(Me.lblReferenceSearch)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(6, 6)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel2.Size = New System.Drawing.Size(442, 85)
        Me.Panel2.TabIndex = 45
        '
        'tbReference
        '
        Me.tbReference.AcceptsReturn = True
        Me.tbReference.AcceptsTab = True
        Me.tbReference.BackColor = System.Drawing.Color.White
        Me.tbReference.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbReference.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbReference.ForeColor = System.Drawing.Color.Black
        Me.tbReference.Location = New System.Drawing.Point(20, 38)
        Me.tbReference.Name = "tbReference"
        Me.tbReference.Size = New System.Drawing.Size(380, 26)
        Me.tbReference.TabIndex = 37
        Me.tbReference.Text = "123456"
        '
        'lblReferenceSearch
        '
        Me.lblReferenceSearch.AutoSize = True
        Me.lblReferenceSearch.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferenceSearch.ForeColor = System.Drawing.Color.Black
        Me.lblReferenceSearch.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblReferenceSearch.Location = New System.Drawing.Point(20, 13)
        Me.lblReferenceSearch.Name = "lblReferenceSearch"
        Me.lblReferenceSearch.Size = New System.Drawing.Size(75, 21)
        Me.lblReferenceSearch.TabIndex = 38
        Me.lblReferenceSearch.Text = "Referenz"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.PanelDatabase)
        Me.Panel7.Controls.Add(Me.PanelValidator)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(6, 579)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(442, 262)
        Me.Panel7.TabIndex = 53
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Panel10)
        Me.Panel6.Controls.Add(Me.FlowLayoutPanel2)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(890, 0)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(6, 6, 0, 6)
        Me.Panel6.Size = New System.Drawing.Size(400, 847)
        Me.Panel6.TabIndex = 51
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel10.Controls.Add(Me.Label2)
        Me.Panel10.Controls.Add(Me.lblGradeRmax)
        Me.Panel10.Controls.Add(Me.Label27)
        Me.Panel10.Controls.Add(Me.lblGradeRmin)
        Me.Panel10.Controls.Add(Me.Label23)
        Me.Panel10.Controls.Add(Me.lblGradeUEC)
        Me.Panel10.Controls.Add(Me.lblGradeGNU)
        Me.Panel10.Controls.Add(Me.lblGradeANU)
        Me.Panel10.Controls.Add(Me.lblGradeSC)
        Me.Panel10.Controls.Add(Me.lblGradeUECP)
        Me.Panel10.Controls.Add(Me.Label24)
        Me.Panel10.Controls.Add(Me.lblGradeGNUP)
        Me.Panel10.Controls.Add(Me.lblGradeANUP)
        Me.Panel10.Controls.Add(Me.lblGradeFPD)
        Me.Panel10.Controls.Add(Me.lblGradeRM)
        Me.Panel10.Controls.Add(Me.lblGradeMOD)
        Me.Panel10.Controls.Add(Me.lblGradeSCP)
        Me.Panel10.Controls.Add(Me.Label17)
        Me.Panel10.Controls.Add(Me.Label16)
        Me.Panel10.Controls.Add(Me.Label15)
        Me.Panel10.Controls.Add(Me.Label18)
        Me.Panel10.Controls.Add(Me.Label10)
        Me.Panel10.Controls.Add(Me.Label9)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(6, 6)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(394, 435)
        Me.Panel10.TabIndex = 40
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(9, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 21)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Messwerte"
        '
        'lblGradeRmax
        '
        Me.lblGradeRmax.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeRmax.ForeColor = System.Drawing.Color.Black
        Me.lblGradeRmax.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeRmax.Location = New System.Drawing.Point(264, 244)
        Me.lblGradeRmax.Name = "lblGradeRmax"
        Me.lblGradeRmax.Size = New System.Drawing.Size(59, 25)
        Me.lblGradeRmax.TabIndex = 95
        Me.lblGradeRmax.Text = "Symbolkontrast"
        Me.lblGradeRmax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(9, 244)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(204, 25)
        Me.Label27.TabIndex = 94
        Me.Label27.Text = "Rmax"
        '
        'lblGradeRmin
        '
        Me.lblGradeRmin.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeRmin.ForeColor = System.Drawing.Color.Black
        Me.lblGradeRmin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeRmin.Location = New System.Drawing.Point(264, 220)
        Me.lblGradeRmin.Name = "lblGradeRmin"
        Me.lblGradeRmin.Size = New System.Drawing.Size(59, 25)
        Me.lblGradeRmin.TabIndex = 93
        Me.lblGradeRmin.Text = "Symbolkontrast"
        Me.lblGradeRmin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(9, 220)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(204, 25)
        Me.Label23.TabIndex = 92
        Me.Label23.Text = "Rmin"
        '
        'lblGradeUEC
        '
        Me.lblGradeUEC.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeUEC.ForeColor = System.Drawing.Color.Black
        Me.lblGradeUEC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeUEC.Location = New System.Drawing.Point(229, 195)
        Me.lblGradeUEC.Name = "lblGradeUEC"
        Me.lblGradeUEC.Size = New System.Drawing.Size(29, 25)
        Me.lblGradeUEC.TabIndex = 91
        Me.lblGradeUEC.Text = "Symbolkontrast"
        '
        'lblGradeGNU
        '
        Me.lblGradeGNU.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeGNU.ForeColor = System.Drawing.Color.Black
        Me.lblGradeGNU.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeGNU.Location = New System.Drawing.Point(229, 170)
        Me.lblGradeGNU.Name = "lblGradeGNU"
        Me.lblGradeGNU.Size = New System.Drawing.Size(29, 25)
        Me.lblGradeGNU.TabIndex = 90
        Me.lblGradeGNU.Text = "Symbolkontrast"
        '
        'lblGradeANU
        '
        Me.lblGradeANU.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeANU.ForeColor = System.Drawing.Color.Black
        Me.lblGradeANU.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeANU.Location = New System.Drawing.Point(229, 145)
        Me.lblGradeANU.Name = "lblGradeANU"
        Me.lblGradeANU.Size = New System.Drawing.Size(29, 25)
        Me.lblGradeANU.TabIndex = 89
        Me.lblGradeANU.Text = "Symbolkontrast"
        '
        'lblGradeSC
        '
        Me.lblGradeSC.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeSC.ForeColor = System.Drawing.Color.Black
        Me.lblGradeSC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeSC.Location = New System.Drawing.Point(229, 45)
        Me.lblGradeSC.Name = "lblGradeSC"
        Me.lblGradeSC.Size = New System.Drawing.Size(29, 25)
        Me.lblGradeSC.TabIndex = 88
        Me.lblGradeSC.Text = "Symbolkontrast"
        '
        'lblGradeUECP
        '
        Me.lblGradeUECP.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeUECP.ForeColor = System.Drawing.Color.Black
        Me.lblGradeUECP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeUECP.Location = New System.Drawing.Point(264, 195)
        Me.lblGradeUECP.Name = "lblGradeUECP"
        Me.lblGradeUECP.Size = New System.Drawing.Size(59, 25)
        Me.lblGradeUECP.TabIndex = 87
        Me.lblGradeUECP.Text = "Symbolkontrast"
        Me.lblGradeUECP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(9, 195)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(204, 25)
        Me.Label24.TabIndex = 86
        Me.Label24.Text = "ungenuzte Fehlerkorrektur"
        '
        'lblGradeGNUP
        '
        Me.lblGradeGNUP.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeGNUP.ForeColor = System.Drawing.Color.Black
        Me.lblGradeGNUP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeGNUP.Location = New System.Drawing.Point(264, 170)
        Me.lblGradeGNUP.Name = "lblGradeGNUP"
        Me.lblGradeGNUP.Size = New System.Drawing.Size(59, 25)
        Me.lblGradeGNUP.TabIndex = 85
        Me.lblGradeGNUP.Text = "Symbolkontrast"
        Me.lblGradeGNUP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGradeANUP
        '
        Me.lblGradeANUP.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeANUP.ForeColor = System.Drawing.Color.Black
        Me.lblGradeANUP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeANUP.Location = New System.Drawing.Point(264, 145)
        Me.lblGradeANUP.Name = "lblGradeANUP"
        Me.lblGradeANUP.Size = New System.Drawing.Size(59, 25)
        Me.lblGradeANUP.TabIndex = 84
        Me.lblGradeANUP.Text = "Symbolkontrast"
        Me.lblGradeANUP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGradeFPD
        '
        Me.lblGradeFPD.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeFPD.ForeColor = System.Drawing.Color.Black
        Me.lblGradeFPD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeFPD.Location = New System.Drawing.Point(229, 120)
        Me.lblGradeFPD.Name = "lblGradeFPD"
        Me.lblGradeFPD.Size = New System.Drawing.Size(162, 25)
        Me.lblGradeFPD.TabIndex = 83
        Me.lblGradeFPD.Text = "Symbolkontrast"
        '
        'lblGradeRM
        '
        Me.lblGradeRM.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeRM.ForeColor = System.Drawing.Color.Black
        Me.lblGradeRM.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeRM.Location = New System.Drawing.Point(229, 95)
        Me.lblGradeRM.Name = "lblGradeRM"
        Me.lblGradeRM.Size = New System.Drawing.Size(162, 25)
        Me.lblGradeRM.TabIndex = 82
        Me.lblGradeRM.Text = "Symbolkontrast"
        '
        'lblGradeMOD
        '
        Me.lblGradeMOD.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeMOD.ForeColor = System.Drawing.Color.Black
        Me.lblGradeMOD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeMOD.Location = New System.Drawing.Point(229, 70)
        Me.lblGradeMOD.Name = "lblGradeMOD"
        Me.lblGradeMOD.Size = New System.Drawing.Size(162, 25)
        Me.lblGradeMOD.TabIndex = 81
        Me.lblGradeMOD.Text = "Symbolkontrast"
        '
        'lblGradeSCP
        '
        Me.lblGradeSCP.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradeSCP.ForeColor = System.Drawing.Color.Black
        Me.lblGradeSCP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGradeSCP.Location = New System.Drawing.Point(264, 45)
        Me.lblGradeSCP.Name = "lblGradeSCP"
        Me.lblGradeSCP.Size = New System.Drawing.Size(59, 25)
        Me.lblGradeSCP.TabIndex = 80
        Me.lblGradeSCP.Text = "Symbolkontrast"
        Me.lblGradeSCP.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(9, 170)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(204, 25)
        Me.Label17.TabIndex = 79
        Me.Label17.Text = "Raster Ungleichmäßigkeit"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(9, 145)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(204, 25)
        Me.Label16.TabIndex = 78
        Me.Label16.Text = "axiale Ungleichmäßigkeit"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(9, 120)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(204, 25)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "allg. Musterbeschädigung"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(9, 95)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(162, 25)
        Me.Label18.TabIndex = 76
        Me.Label18.Text = "Reflektionsgrenze"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(9, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(162, 25)
        Me.Label10.TabIndex = 75
        Me.Label10.Text = "Modulation"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(9, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(162, 25)
        Me.Label9.TabIndex = 74
        Me.Label9.Text = "Symbolkontrast"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.Controls.Add(Me.Status_Anzeige)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnJob)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnStart)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnStop)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(6, 441)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(394, 400)
        Me.FlowLayoutPanel2.TabIndex = 41
        '
        'Status_Anzeige
        '
        Me.Status_Anzeige.BackColor = System.Drawing.Color.OrangeRed
        Me.Status_Anzeige.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Status_Anzeige.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status_Anzeige.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Status_Anzeige.Location = New System.Drawing.Point(0, 6)
        Me.Status_Anzeige.Margin = New System.Windows.Forms.Padding(0)
        Me.Status_Anzeige.Name = "Status_Anzeige"
        Me.Status_Anzeige.Size = New System.Drawing.Size(388, 94)
        Me.Status_Anzeige.TabIndex = 39
        Me.Status_Anzeige.Text = "Validation stopp"
        Me.Status_Anzeige.UseVisualStyleBackColor = False
        '
        'btnJob
        '
        Me.btnJob.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnJob.FlatAppearance.BorderSize = 0
        Me.btnJob.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnJob.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJob.ForeColor = System.Drawing.Color.Black
        Me.btnJob.Location = New System.Drawing.Point(0, 106)
        Me.btnJob.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.btnJob.Name = "btnJob"
        Me.btnJob.Size = New System.Drawing.Size(388, 94)
        Me.btnJob.TabIndex = 40
        Me.btnJob.Text = "Job laden"
        Me.btnJob.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 847)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(6, 0, 6, 6)
        Me.Panel3.Size = New System.Drawing.Size(1290, 50)
        Me.Panel3.TabIndex = 48
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel9.Controls.Add(Me.lblError)
        Me.Panel9.Controls.Add(Me.lblStatus)
        Me.Panel9.Controls.Add(Me.lblVersion)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(6, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1278, 44)
        Me.Panel9.TabIndex = 0
        '
        'lblError
        '
        Me.lblError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblError.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblError.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblError.Location = New System.Drawing.Point(0, 0)
        Me.lblError.Name = "lblError"
        Me.lblError.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lblError.Size = New System.Drawing.Size(964, 44)
        Me.lblError.TabIndex = 59
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Black
        Me.lblStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStatus.Location = New System.Drawing.Point(-106, 13)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(77, 21)
        Me.lblStatus.TabIndex = 58
        Me.lblStatus.Text = "Statustext"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVersion
        '
        Me.lblVersion.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblVersion.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVersion.Location = New System.Drawing.Point(964, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(314, 44)
        Me.lblVersion.TabIndex = 57
        Me.lblVersion.Text = "© 2025 Nordlicht Systems"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(1290, 957)
        Me.Controls.Add(Me.PanelClient)
        Me.Controls.Add(Me.PanelHeader)
        Me.MinimumSize = New System.Drawing.Size(795, 480)
        Me.Name = "FormMain"
        Me.Text = "CQvalidator"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelHeaderLeft.ResumeLayout(False)
        Me.PanelHeaderRight.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDatabase.ResumeLayout(False)
        Me.PanelValidator.ResumeLayout(False)
        Me.PanelClient.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.PanelGrade.ResumeLayout(False)
        Me.PanelImage.ResumeLayout(False)
        CType(Me.pbScan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents PanelHeaderCenter As System.Windows.Forms.Panel
    Friend WithEvents PanelHeaderLeft As System.Windows.Forms.Panel
    Friend WithEvents PanelHeaderRight As System.Windows.Forms.Panel
    Friend WithEvents lblDemo As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents PanelClient As System.Windows.Forms.Panel
    Friend WithEvents lblReferenceSearch As System.Windows.Forms.Label
    Friend WithEvents tbReference As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Status_Anzeige As System.Windows.Forms.Button
    Friend WithEvents PanelValidator As System.Windows.Forms.Panel
    Friend WithEvents PanelValidatorConnect As System.Windows.Forms.Panel
    Friend WithEvents lblValidatorPort As System.Windows.Forms.Label
    Friend WithEvents lblValidatorIP As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelDatabase As System.Windows.Forms.Panel
    Friend WithEvents PanelDatabaseConnect As System.Windows.Forms.Panel
    Friend WithEvents lblDataBasePort As System.Windows.Forms.Label
    Friend WithEvents lblDataBaseIP As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pbScan As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblGrade As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lblFormCaption As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents PanelImage As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PanelTextCheck As System.Windows.Forms.Panel
    Friend WithEvents PanelGrade As System.Windows.Forms.Panel
    Friend WithEvents btnJob As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblOCR As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblGradeRmax As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents lblGradeRmin As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents lblGradeUEC As Label
    Friend WithEvents lblGradeGNU As Label
    Friend WithEvents lblGradeANU As Label
    Friend WithEvents lblGradeSC As Label
    Friend WithEvents lblGradeUECP As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents lblGradeGNUP As Label
    Friend WithEvents lblGradeANUP As Label
    Friend WithEvents lblGradeFPD As Label
    Friend WithEvents lblGradeRM As Label
    Friend WithEvents lblGradeMOD As Label
    Friend WithEvents lblGradeSCP As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblMatchstring As Label
    Friend WithEvents lblError As Label
End Class
