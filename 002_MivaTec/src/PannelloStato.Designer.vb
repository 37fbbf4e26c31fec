<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PannelloStato
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PannelloStato))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label8Temperature = New System.Windows.Forms.Label()
        Me.Label11FirmwareValue = New System.Windows.Forms.Label()
        Me.Label9ModelValue = New System.Windows.Forms.Label()
        Me.Label15InputValue = New System.Windows.Forms.Label()
        Me.Label5SmscValue = New System.Windows.Forms.Label()
        Me.Label14PowerValue = New System.Windows.Forms.Label()
        Me.Label15Input = New System.Windows.Forms.Label()
        Me.Label1SignalValue = New System.Windows.Forms.Label()
        Me.PictureBox16_Input = New System.Windows.Forms.PictureBox()
        Me.Label2OperatorValue = New System.Windows.Forms.Label()
        Me.Label14Power = New System.Windows.Forms.Label()
        Me.Label3ImeiValue = New System.Windows.Forms.Label()
        Me.PictureBox14_Power = New System.Windows.Forms.PictureBox()
        Me.Label4ImsiValue = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelTitle2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9Model = New System.Windows.Forms.Label()
        Me.PictureBox9_Model = New System.Windows.Forms.PictureBox()
        Me.PictureBox1_Signal = New System.Windows.Forms.PictureBox()
        Me.Label1Signal = New System.Windows.Forms.Label()
        Me.PictureBox2_Operator = New System.Windows.Forms.PictureBox()
        Me.Label2Operator = New System.Windows.Forms.Label()
        Me.PictureBox3_Imei = New System.Windows.Forms.PictureBox()
        Me.Label3Imei = New System.Windows.Forms.Label()
        Me.Label4Imsi = New System.Windows.Forms.Label()
        Me.PictureBox4_Imsi = New System.Windows.Forms.PictureBox()
        Me.Label5Smsc = New System.Windows.Forms.Label()
        Me.PictureBox5_SMSC = New System.Windows.Forms.PictureBox()
        Me.Label6SimStatusVal = New System.Windows.Forms.Label()
        Me.PictureBox6_Sim = New System.Windows.Forms.PictureBox()
        Me.PictureBox11_Fw = New System.Windows.Forms.PictureBox()
        Me.Label11Firmware = New System.Windows.Forms.Label()
        Me.Label16Output = New System.Windows.Forms.Label()
        Me.Label16OutputValue = New System.Windows.Forms.Label()
        Me.Label7SimCreditValue = New System.Windows.Forms.Label()
        Me.Label7SimCredit = New System.Windows.Forms.Label()
        Me.PictureBox7_Credit = New System.Windows.Forms.PictureBox()
        Me.Label8TemperatureValue = New System.Windows.Forms.Label()
        Me.Label6SimStatus = New System.Windows.Forms.Label()
        Me.LabelThermostat = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LabelTitle1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataOra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Evento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PictureBox16_Input, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14_Power, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.PictureBox9_Model, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1_Signal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2_Operator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3_Imei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4_Imsi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5_SMSC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6_Sim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11_Fw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7_Credit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label8Temperature
        '
        Me.Label8Temperature.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8Temperature.AutoSize = True
        Me.Label8Temperature.Location = New System.Drawing.Point(49, 229)
        Me.Label8Temperature.Name = "Label8Temperature"
        Me.Label8Temperature.Size = New System.Drawing.Size(76, 15)
        Me.Label8Temperature.TabIndex = 114
        Me.Label8Temperature.Text = "Temperature:"
        Me.Label8Temperature.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11FirmwareValue
        '
        Me.Label11FirmwareValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11FirmwareValue.AutoSize = True
        Me.Label11FirmwareValue.Location = New System.Drawing.Point(137, 57)
        Me.Label11FirmwareValue.Name = "Label11FirmwareValue"
        Me.Label11FirmwareValue.Size = New System.Drawing.Size(25, 15)
        Me.Label11FirmwareValue.TabIndex = 67
        Me.Label11FirmwareValue.Text = "......"
        Me.Label11FirmwareValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9ModelValue
        '
        Me.Label9ModelValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9ModelValue.AutoSize = True
        Me.Label9ModelValue.Location = New System.Drawing.Point(137, 14)
        Me.Label9ModelValue.Name = "Label9ModelValue"
        Me.Label9ModelValue.Size = New System.Drawing.Size(25, 15)
        Me.Label9ModelValue.TabIndex = 91
        Me.Label9ModelValue.Text = "......"
        Me.Label9ModelValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15InputValue
        '
        Me.Label15InputValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15InputValue.AutoSize = True
        Me.Label15InputValue.Location = New System.Drawing.Point(137, 143)
        Me.Label15InputValue.Name = "Label15InputValue"
        Me.Label15InputValue.Size = New System.Drawing.Size(25, 15)
        Me.Label15InputValue.TabIndex = 65
        Me.Label15InputValue.Text = "......"
        Me.Label15InputValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5SmscValue
        '
        Me.Label5SmscValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5SmscValue.AutoSize = True
        Me.Label5SmscValue.Location = New System.Drawing.Point(423, 186)
        Me.Label5SmscValue.Name = "Label5SmscValue"
        Me.Label5SmscValue.Size = New System.Drawing.Size(25, 15)
        Me.Label5SmscValue.TabIndex = 104
        Me.Label5SmscValue.Text = "......"
        Me.Label5SmscValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14PowerValue
        '
        Me.Label14PowerValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14PowerValue.AutoSize = True
        Me.Label14PowerValue.Location = New System.Drawing.Point(137, 100)
        Me.Label14PowerValue.Name = "Label14PowerValue"
        Me.Label14PowerValue.Size = New System.Drawing.Size(25, 15)
        Me.Label14PowerValue.TabIndex = 91
        Me.Label14PowerValue.Text = "......"
        Me.Label14PowerValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15Input
        '
        Me.Label15Input.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15Input.AutoEllipsis = True
        Me.Label15Input.AutoSize = True
        Me.Label15Input.Location = New System.Drawing.Point(49, 143)
        Me.Label15Input.Name = "Label15Input"
        Me.Label15Input.Size = New System.Drawing.Size(72, 15)
        Me.Label15Input.TabIndex = 64
        Me.Label15Input.Text = "Input status:"
        Me.Label15Input.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1SignalValue
        '
        Me.Label1SignalValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1SignalValue.AutoSize = True
        Me.Label1SignalValue.Location = New System.Drawing.Point(423, 14)
        Me.Label1SignalValue.Name = "Label1SignalValue"
        Me.Label1SignalValue.Size = New System.Drawing.Size(25, 15)
        Me.Label1SignalValue.TabIndex = 101
        Me.Label1SignalValue.Text = "......"
        Me.Label1SignalValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox16_Input
        '
        Me.PictureBox16_Input.Image = CType(resources.GetObject("PictureBox16_Input.Image"), System.Drawing.Image)
        Me.PictureBox16_Input.Location = New System.Drawing.Point(3, 132)
        Me.PictureBox16_Input.Name = "PictureBox16_Input"
        Me.PictureBox16_Input.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox16_Input.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox16_Input.TabIndex = 98
        Me.PictureBox16_Input.TabStop = False
        '
        'Label2OperatorValue
        '
        Me.Label2OperatorValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2OperatorValue.AutoSize = True
        Me.Label2OperatorValue.Location = New System.Drawing.Point(423, 57)
        Me.Label2OperatorValue.Name = "Label2OperatorValue"
        Me.Label2OperatorValue.Size = New System.Drawing.Size(25, 15)
        Me.Label2OperatorValue.TabIndex = 65
        Me.Label2OperatorValue.Text = "......"
        Me.Label2OperatorValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14Power
        '
        Me.Label14Power.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14Power.AutoEllipsis = True
        Me.Label14Power.AutoSize = True
        Me.Label14Power.Location = New System.Drawing.Point(49, 100)
        Me.Label14Power.Name = "Label14Power"
        Me.Label14Power.Size = New System.Drawing.Size(77, 15)
        Me.Label14Power.TabIndex = 90
        Me.Label14Power.Text = "Power status:"
        Me.Label14Power.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3ImeiValue
        '
        Me.Label3ImeiValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3ImeiValue.AutoSize = True
        Me.Label3ImeiValue.Location = New System.Drawing.Point(423, 100)
        Me.Label3ImeiValue.Name = "Label3ImeiValue"
        Me.Label3ImeiValue.Size = New System.Drawing.Size(25, 15)
        Me.Label3ImeiValue.TabIndex = 67
        Me.Label3ImeiValue.Text = "......"
        Me.Label3ImeiValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox14_Power
        '
        Me.PictureBox14_Power.Image = CType(resources.GetObject("PictureBox14_Power.Image"), System.Drawing.Image)
        Me.PictureBox14_Power.Location = New System.Drawing.Point(3, 89)
        Me.PictureBox14_Power.Name = "PictureBox14_Power"
        Me.PictureBox14_Power.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox14_Power.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox14_Power.TabIndex = 81
        Me.PictureBox14_Power.TabStop = False
        '
        'Label4ImsiValue
        '
        Me.Label4ImsiValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4ImsiValue.AutoSize = True
        Me.Label4ImsiValue.Location = New System.Drawing.Point(423, 143)
        Me.Label4ImsiValue.Name = "Label4ImsiValue"
        Me.Label4ImsiValue.Size = New System.Drawing.Size(25, 15)
        Me.Label4ImsiValue.TabIndex = 103
        Me.Label4ImsiValue.Text = "......"
        Me.Label4ImsiValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LabelTitle2, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 366)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(794, 37)
        Me.TableLayoutPanel2.TabIndex = 99
        '
        'LabelTitle2
        '
        Me.LabelTitle2.AutoSize = True
        Me.LabelTitle2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle2.Location = New System.Drawing.Point(6, 8)
        Me.LabelTitle2.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.LabelTitle2.Name = "LabelTitle2"
        Me.LabelTitle2.Size = New System.Drawing.Size(106, 21)
        Me.LabelTitle2.TabIndex = 99
        Me.LabelTitle2.Text = "SYSTEM LOG"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 800.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 320.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(800, 600)
        Me.TableLayoutPanel1.TabIndex = 108
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.PictureBox1, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 46)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(794, 314)
        Me.TableLayoutPanel6.TabIndex = 109
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.ColumnCount = 7
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label9ModelValue, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9Model, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox9_Model, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox1_Signal, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1Signal, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1SignalValue, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox2_Operator, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2Operator, 5, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2OperatorValue, 6, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox3_Imei, 4, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3Imei, 5, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3ImeiValue, 6, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4ImsiValue, 6, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4Imsi, 5, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox4_Imsi, 4, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5SmscValue, 6, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5Smsc, 5, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox5_SMSC, 4, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6SimStatusVal, 6, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox6_Sim, 4, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox11_Fw, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label11Firmware, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox14_Power, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label14Power, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label11FirmwareValue, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label14PowerValue, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox16_Input, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label15Input, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label15InputValue, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label16Output, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label16OutputValue, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label7SimCreditValue, 6, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Label7SimCredit, 5, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.PictureBox7_Credit, 4, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8Temperature, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8TemperatureValue, 2, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6SimStatus, 5, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelThermostat, 2, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Button2, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 1, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Button3, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Button4, 0, 5)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 6)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 7
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(570, 302)
        Me.TableLayoutPanel4.TabIndex = 94
        '
        'Label9Model
        '
        Me.Label9Model.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9Model.AutoEllipsis = True
        Me.Label9Model.AutoSize = True
        Me.Label9Model.Location = New System.Drawing.Point(49, 14)
        Me.Label9Model.Name = "Label9Model"
        Me.Label9Model.Size = New System.Drawing.Size(82, 15)
        Me.Label9Model.TabIndex = 90
        Me.Label9Model.Text = "Device model:"
        Me.Label9Model.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox9_Model
        '
        Me.PictureBox9_Model.Image = CType(resources.GetObject("PictureBox9_Model.Image"), System.Drawing.Image)
        Me.PictureBox9_Model.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox9_Model.Name = "PictureBox9_Model"
        Me.PictureBox9_Model.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox9_Model.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox9_Model.TabIndex = 81
        Me.PictureBox9_Model.TabStop = False
        '
        'PictureBox1_Signal
        '
        Me.PictureBox1_Signal.Image = CType(resources.GetObject("PictureBox1_Signal.Image"), System.Drawing.Image)
        Me.PictureBox1_Signal.Location = New System.Drawing.Point(307, 3)
        Me.PictureBox1_Signal.Name = "PictureBox1_Signal"
        Me.PictureBox1_Signal.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox1_Signal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1_Signal.TabIndex = 100
        Me.PictureBox1_Signal.TabStop = False
        '
        'Label1Signal
        '
        Me.Label1Signal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1Signal.AutoSize = True
        Me.Label1Signal.Location = New System.Drawing.Point(353, 14)
        Me.Label1Signal.Name = "Label1Signal"
        Me.Label1Signal.Size = New System.Drawing.Size(42, 15)
        Me.Label1Signal.TabIndex = 90
        Me.Label1Signal.Text = "Signal:"
        Me.Label1Signal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox2_Operator
        '
        Me.PictureBox2_Operator.Image = CType(resources.GetObject("PictureBox2_Operator.Image"), System.Drawing.Image)
        Me.PictureBox2_Operator.Location = New System.Drawing.Point(307, 46)
        Me.PictureBox2_Operator.Name = "PictureBox2_Operator"
        Me.PictureBox2_Operator.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox2_Operator.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2_Operator.TabIndex = 99
        Me.PictureBox2_Operator.TabStop = False
        '
        'Label2Operator
        '
        Me.Label2Operator.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2Operator.AutoSize = True
        Me.Label2Operator.Location = New System.Drawing.Point(353, 57)
        Me.Label2Operator.Name = "Label2Operator"
        Me.Label2Operator.Size = New System.Drawing.Size(57, 15)
        Me.Label2Operator.TabIndex = 64
        Me.Label2Operator.Text = "Operator:"
        Me.Label2Operator.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox3_Imei
        '
        Me.PictureBox3_Imei.Image = CType(resources.GetObject("PictureBox3_Imei.Image"), System.Drawing.Image)
        Me.PictureBox3_Imei.Location = New System.Drawing.Point(307, 89)
        Me.PictureBox3_Imei.Name = "PictureBox3_Imei"
        Me.PictureBox3_Imei.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox3_Imei.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3_Imei.TabIndex = 106
        Me.PictureBox3_Imei.TabStop = False
        '
        'Label3Imei
        '
        Me.Label3Imei.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3Imei.AutoSize = True
        Me.Label3Imei.Location = New System.Drawing.Point(353, 100)
        Me.Label3Imei.Name = "Label3Imei"
        Me.Label3Imei.Size = New System.Drawing.Size(33, 15)
        Me.Label3Imei.TabIndex = 66
        Me.Label3Imei.Text = "IMEI:"
        Me.Label3Imei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4Imsi
        '
        Me.Label4Imsi.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4Imsi.AutoSize = True
        Me.Label4Imsi.Location = New System.Drawing.Point(353, 143)
        Me.Label4Imsi.Name = "Label4Imsi"
        Me.Label4Imsi.Size = New System.Drawing.Size(56, 15)
        Me.Label4Imsi.TabIndex = 104
        Me.Label4Imsi.Text = "SIM IMSI:"
        Me.Label4Imsi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox4_Imsi
        '
        Me.PictureBox4_Imsi.Image = CType(resources.GetObject("PictureBox4_Imsi.Image"), System.Drawing.Image)
        Me.PictureBox4_Imsi.Location = New System.Drawing.Point(307, 132)
        Me.PictureBox4_Imsi.Name = "PictureBox4_Imsi"
        Me.PictureBox4_Imsi.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox4_Imsi.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4_Imsi.TabIndex = 107
        Me.PictureBox4_Imsi.TabStop = False
        '
        'Label5Smsc
        '
        Me.Label5Smsc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5Smsc.AutoSize = True
        Me.Label5Smsc.Location = New System.Drawing.Point(353, 186)
        Me.Label5Smsc.Name = "Label5Smsc"
        Me.Label5Smsc.Size = New System.Drawing.Size(41, 15)
        Me.Label5Smsc.TabIndex = 105
        Me.Label5Smsc.Tag = "SMS Service Center Address"
        Me.Label5Smsc.Text = "SMSC:"
        Me.Label5Smsc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox5_SMSC
        '
        Me.PictureBox5_SMSC.Image = CType(resources.GetObject("PictureBox5_SMSC.Image"), System.Drawing.Image)
        Me.PictureBox5_SMSC.Location = New System.Drawing.Point(307, 175)
        Me.PictureBox5_SMSC.Name = "PictureBox5_SMSC"
        Me.PictureBox5_SMSC.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox5_SMSC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox5_SMSC.TabIndex = 108
        Me.PictureBox5_SMSC.TabStop = False
        '
        'Label6SimStatusVal
        '
        Me.Label6SimStatusVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6SimStatusVal.AutoSize = True
        Me.Label6SimStatusVal.Location = New System.Drawing.Point(423, 229)
        Me.Label6SimStatusVal.Name = "Label6SimStatusVal"
        Me.Label6SimStatusVal.Size = New System.Drawing.Size(25, 15)
        Me.Label6SimStatusVal.TabIndex = 65
        Me.Label6SimStatusVal.Text = "......"
        Me.Label6SimStatusVal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox6_Sim
        '
        Me.PictureBox6_Sim.Image = CType(resources.GetObject("PictureBox6_Sim.Image"), System.Drawing.Image)
        Me.PictureBox6_Sim.Location = New System.Drawing.Point(307, 218)
        Me.PictureBox6_Sim.Name = "PictureBox6_Sim"
        Me.PictureBox6_Sim.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox6_Sim.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox6_Sim.TabIndex = 98
        Me.PictureBox6_Sim.TabStop = False
        '
        'PictureBox11_Fw
        '
        Me.PictureBox11_Fw.Image = CType(resources.GetObject("PictureBox11_Fw.Image"), System.Drawing.Image)
        Me.PictureBox11_Fw.Location = New System.Drawing.Point(3, 46)
        Me.PictureBox11_Fw.Name = "PictureBox11_Fw"
        Me.PictureBox11_Fw.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox11_Fw.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox11_Fw.TabIndex = 98
        Me.PictureBox11_Fw.TabStop = False
        '
        'Label11Firmware
        '
        Me.Label11Firmware.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11Firmware.AutoEllipsis = True
        Me.Label11Firmware.AutoSize = True
        Me.Label11Firmware.Location = New System.Drawing.Point(49, 57)
        Me.Label11Firmware.Name = "Label11Firmware"
        Me.Label11Firmware.Size = New System.Drawing.Size(59, 15)
        Me.Label11Firmware.TabIndex = 66
        Me.Label11Firmware.Text = "Firmware:"
        Me.Label11Firmware.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16Output
        '
        Me.Label16Output.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16Output.AutoSize = True
        Me.Label16Output.Location = New System.Drawing.Point(49, 186)
        Me.Label16Output.Name = "Label16Output"
        Me.Label16Output.Size = New System.Drawing.Size(72, 15)
        Me.Label16Output.TabIndex = 110
        Me.Label16Output.Text = "Relay status:"
        Me.Label16Output.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16OutputValue
        '
        Me.Label16OutputValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16OutputValue.AutoSize = True
        Me.Label16OutputValue.Location = New System.Drawing.Point(137, 186)
        Me.Label16OutputValue.Name = "Label16OutputValue"
        Me.Label16OutputValue.Size = New System.Drawing.Size(25, 15)
        Me.Label16OutputValue.TabIndex = 115
        Me.Label16OutputValue.Text = "......"
        Me.Label16OutputValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7SimCreditValue
        '
        Me.Label7SimCreditValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7SimCreditValue.AutoSize = True
        Me.Label7SimCreditValue.Location = New System.Drawing.Point(423, 272)
        Me.Label7SimCreditValue.Name = "Label7SimCreditValue"
        Me.Label7SimCreditValue.Size = New System.Drawing.Size(25, 15)
        Me.Label7SimCreditValue.TabIndex = 67
        Me.Label7SimCreditValue.Text = "......"
        Me.Label7SimCreditValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7SimCredit
        '
        Me.Label7SimCredit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7SimCredit.AutoSize = True
        Me.Label7SimCredit.Location = New System.Drawing.Point(353, 272)
        Me.Label7SimCredit.Name = "Label7SimCredit"
        Me.Label7SimCredit.Size = New System.Drawing.Size(63, 15)
        Me.Label7SimCredit.TabIndex = 66
        Me.Label7SimCredit.Text = "Sim credit:"
        Me.Label7SimCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox7_Credit
        '
        Me.PictureBox7_Credit.Image = CType(resources.GetObject("PictureBox7_Credit.Image"), System.Drawing.Image)
        Me.PictureBox7_Credit.Location = New System.Drawing.Point(307, 261)
        Me.PictureBox7_Credit.Name = "PictureBox7_Credit"
        Me.PictureBox7_Credit.Size = New System.Drawing.Size(40, 32)
        Me.PictureBox7_Credit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox7_Credit.TabIndex = 98
        Me.PictureBox7_Credit.TabStop = False
        '
        'Label8TemperatureValue
        '
        Me.Label8TemperatureValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8TemperatureValue.AutoSize = True
        Me.Label8TemperatureValue.Location = New System.Drawing.Point(137, 229)
        Me.Label8TemperatureValue.Name = "Label8TemperatureValue"
        Me.Label8TemperatureValue.Size = New System.Drawing.Size(25, 15)
        Me.Label8TemperatureValue.TabIndex = 111
        Me.Label8TemperatureValue.Text = "......"
        Me.Label8TemperatureValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6SimStatus
        '
        Me.Label6SimStatus.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6SimStatus.AutoSize = True
        Me.Label6SimStatus.Location = New System.Drawing.Point(353, 229)
        Me.Label6SimStatus.Name = "Label6SimStatus"
        Me.Label6SimStatus.Size = New System.Drawing.Size(64, 15)
        Me.Label6SimStatus.TabIndex = 64
        Me.Label6SimStatus.Text = "Sim status:"
        Me.Label6SimStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelThermostat
        '
        Me.LabelThermostat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelThermostat.AutoSize = True
        Me.LabelThermostat.Location = New System.Drawing.Point(137, 272)
        Me.LabelThermostat.Name = "LabelThermostat"
        Me.LabelThermostat.Size = New System.Drawing.Size(25, 15)
        Me.LabelThermostat.TabIndex = 119
        Me.LabelThermostat.Text = "......"
        Me.LabelThermostat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources.icons8_luce_spenta_30
        Me.Button2.Location = New System.Drawing.Point(3, 175)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 37)
        Me.Button2.TabIndex = 120
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(49, 272)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 15)
        Me.Label1.TabIndex = 118
        Me.Label1.Text = "Thermostat:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(3, 261)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 37)
        Me.Button3.TabIndex = 121
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(3, 218)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 37)
        Me.Button4.TabIndex = 122
        Me.Button4.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(579, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(212, 308)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 95
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Button1, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelTitle1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(794, 37)
        Me.TableLayoutPanel3.TabIndex = 100
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(747, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(44, 31)
        Me.Button1.TabIndex = 101
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'LabelTitle1
        '
        Me.LabelTitle1.AutoSize = True
        Me.LabelTitle1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle1.Location = New System.Drawing.Point(6, 8)
        Me.LabelTitle1.Margin = New System.Windows.Forms.Padding(6, 8, 6, 8)
        Me.LabelTitle1.Name = "LabelTitle1"
        Me.LabelTitle1.Size = New System.Drawing.Size(132, 21)
        Me.LabelTitle1.TabIndex = 99
        Me.LabelTitle1.Text = "SYSTEM STATUS"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataOra, Me.Evento})
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(6, 409)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.RowTemplate.Height = 18
        Me.DataGridView1.RowTemplate.ReadOnly = True
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(788, 188)
        Me.DataGridView1.TabIndex = 94
        '
        'DataOra
        '
        Me.DataOra.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Format = "G"
        Me.DataOra.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataOra.HeaderText = "DateTime"
        Me.DataOra.Name = "DataOra"
        Me.DataOra.ReadOnly = True
        Me.DataOra.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataOra.Width = 120
        '
        'Evento
        '
        Me.Evento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Evento.DefaultCellStyle = DataGridViewCellStyle4
        Me.Evento.HeaderText = "Event"
        Me.Evento.Name = "Evento"
        Me.Evento.ReadOnly = True
        Me.Evento.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripSeparator1, Me.ToolStripMenuItem2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(122, 54)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Enabled = False
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(121, 22)
        Me.ToolStripMenuItem1.Text = "Copy"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(118, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(121, 22)
        Me.ToolStripMenuItem2.Text = "Clear log"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(800, 0)
        Me.TableLayoutPanel5.TabIndex = 107
        '
        'PannelloStato
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "PannelloStato"
        Me.Size = New System.Drawing.Size(800, 600)
        CType(Me.PictureBox16_Input, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14_Power, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.PictureBox9_Model, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1_Signal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2_Operator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3_Imei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4_Imsi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5_SMSC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6_Sim, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11_Fw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7_Credit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label8Temperature As Label
    Private WithEvents Label11FirmwareValue As Label
    Private WithEvents Label9ModelValue As Label
    Private WithEvents Label15InputValue As Label
    Private WithEvents Label5SmscValue As Label
    Private WithEvents Label14PowerValue As Label
    Private WithEvents Label15Input As Label
    Private WithEvents Label1SignalValue As Label
    Private WithEvents PictureBox16_Input As PictureBox
    Private WithEvents Label2OperatorValue As Label
    Private WithEvents Label14Power As Label
    Private WithEvents Label3ImeiValue As Label
    Private WithEvents PictureBox14_Power As PictureBox
    Private WithEvents Label4ImsiValue As Label
    Private WithEvents LabelTitle2 As Label
    Private WithEvents LabelTitle1 As Label
    Private WithEvents DataGridView1 As DataGridView
    Private WithEvents TableLayoutPanel4 As TableLayoutPanel
    Private WithEvents Label9Model As Label
    Private WithEvents Label6SimStatusVal As Label
    Private WithEvents Label7SimCreditValue As Label
    Private WithEvents PictureBox9_Model As PictureBox
    Private WithEvents Label1Signal As Label
    Private WithEvents PictureBox1_Signal As PictureBox
    Private WithEvents Label2Operator As Label
    Private WithEvents PictureBox2_Operator As PictureBox
    Private WithEvents Label11Firmware As Label
    Private WithEvents Label3Imei As Label
    Private WithEvents PictureBox3_Imei As PictureBox
    Private WithEvents Label4Imsi As Label
    Private WithEvents PictureBox4_Imsi As PictureBox
    Private WithEvents Label5Smsc As Label
    Private WithEvents PictureBox5_SMSC As PictureBox
    Private WithEvents Label6SimStatus As Label
    Private WithEvents PictureBox6_Sim As PictureBox
    Private WithEvents Label7SimCredit As Label
    Private WithEvents PictureBox7_Credit As PictureBox
    Private WithEvents PictureBox11_Fw As PictureBox
    Private WithEvents Label8TemperatureValue As Label
    Private WithEvents Label16OutputValue As Label
    Private WithEvents Label16Output As Label
    Private WithEvents TableLayoutPanel5 As TableLayoutPanel
    Private WithEvents TableLayoutPanel2 As TableLayoutPanel
    Private WithEvents TableLayoutPanel1 As TableLayoutPanel
    Private WithEvents TableLayoutPanel3 As TableLayoutPanel
    Private WithEvents DataOra As DataGridViewTextBoxColumn
    Private WithEvents Evento As DataGridViewTextBoxColumn
    Private WithEvents ContextMenuStrip1 As ContextMenuStrip
    Private WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents ToolStripSeparator1 As ToolStripSeparator
    Private WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Private WithEvents Button1 As Button
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents PictureBox1 As PictureBox
    Private WithEvents Label1 As Label
    Private WithEvents LabelThermostat As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents ToolTip1 As ToolTip
End Class
