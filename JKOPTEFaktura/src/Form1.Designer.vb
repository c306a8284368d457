<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits JK_Bibliotekax_3_5.Form_Pusta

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.DGV_Dok = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button_Odswiez_Dok = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button_Odswiez_Wyslane = New System.Windows.Forms.Button()
        Me.DGV_Wyslane = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button_Wyslij_ALL = New System.Windows.Forms.Button()
        Me.Button_Wyslij_Zaznaczone = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Button_Wyslij_Ponownie = New System.Windows.Forms.Button()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.DGV_Dok_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Dok_Check = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGV_Dok_DdfID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Dok_Bufor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Dok_Typ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Dok_Dokument = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Dok_KNT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Dok_Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Dok_Email = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Dok_TrN_Korekta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Dok_TrN_ZwrId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Wyslane_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Wyslane_Check = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGV_Wyslane_DdfID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Wyslane_Bufor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Wyslane_Typ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Wyslane_Dokument = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Wyslane_KNT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Wyslane_Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Wyslane_Email = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Wyslane_TrN_Korekta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Wyslane_TrN_ZwrId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Dok, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DGV_Wyslane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        '_Form_Opcje
        '
        Me._Form_Opcje.Location = New System.Drawing.Point(22, 22)
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(25, 12)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(321, 17)
        Me.CheckBox1.TabIndex = 39
        Me.CheckBox1.Text = "Automatycznie sprawdzaj czy są dane do eksportu"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(356, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "Sprawdzaj co [s]"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(447, 11)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(68, 20)
        Me.NumericUpDown1.TabIndex = 37
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1.Value = New Decimal(New Integer() {3600, 0, 0, 0})
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "SOLLAZO OPT E - Faktura"
        Me.NotifyIcon1.Visible = True
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 500
        '
        'DGV_Dok
        '
        Me.DGV_Dok.AccessibleName = ""
        Me.DGV_Dok.AllowUserToAddRows = False
        Me.DGV_Dok.AllowUserToDeleteRows = False
        Me.DGV_Dok.AllowUserToResizeRows = False
        Me.DGV_Dok.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Dok.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Dok.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DGV_Dok.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Dok.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DGV_Dok.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Dok.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Dok_ID, Me.DGV_Dok_Check, Me.DGV_Dok_DdfID, Me.DGV_Dok_Bufor, Me.DGV_Dok_Typ, Me.DGV_Dok_Dokument, Me.DGV_Dok_KNT, Me.DGV_Dok_Data, Me.DGV_Dok_Email, Me.DGV_Dok_TrN_Korekta, Me.DGV_Dok_TrN_ZwrId})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Dok.DefaultCellStyle = DataGridViewCellStyle10
        Me.DGV_Dok.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_Dok.EnableHeadersVisualStyles = False
        Me.DGV_Dok.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Dok.Location = New System.Drawing.Point(0, 35)
        Me.DGV_Dok.Margin = New System.Windows.Forms.Padding(0)
        Me.DGV_Dok.MultiSelect = False
        Me.DGV_Dok.Name = "DGV_Dok"
        Me.DGV_Dok.ReadOnly = True
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Dok.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DGV_Dok.RowHeadersVisible = False
        Me.DGV_Dok.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        Me.DGV_Dok.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DGV_Dok.RowTemplate.Height = 18
        Me.DGV_Dok.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Dok.Size = New System.Drawing.Size(457, 252)
        Me.DGV_Dok.TabIndex = 73
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(7, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 13)
        Me.Label1.TabIndex = 74
        Me.Label1.Text = "Lista dokumentów do wysłania"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 13)
        Me.Label2.TabIndex = 75
        Me.Label2.Text = "Lista dokumentów wysłanych"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 46)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(926, 353)
        Me.TableLayoutPanel1.TabIndex = 76
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button_Odswiez_Dok)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.DGV_Dok)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(457, 287)
        Me.Panel1.TabIndex = 0
        '
        'Button_Odswiez_Dok
        '
        Me.Button_Odswiez_Dok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Odswiez_Dok.BackgroundImage = CType(resources.GetObject("Button_Odswiez_Dok.BackgroundImage"), System.Drawing.Image)
        Me.Button_Odswiez_Dok.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Odswiez_Dok.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Odswiez_Dok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Odswiez_Dok.Image = CType(resources.GetObject("Button_Odswiez_Dok.Image"), System.Drawing.Image)
        Me.Button_Odswiez_Dok.Location = New System.Drawing.Point(423, 3)
        Me.Button_Odswiez_Dok.Name = "Button_Odswiez_Dok"
        Me.Button_Odswiez_Dok.Size = New System.Drawing.Size(30, 30)
        Me.Button_Odswiez_Dok.TabIndex = 77
        Me.Button_Odswiez_Dok.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Odswiez_Dok.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button_Odswiez_Wyslane)
        Me.Panel2.Controls.Add(Me.DGV_Wyslane)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(466, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(457, 287)
        Me.Panel2.TabIndex = 1
        '
        'Button_Odswiez_Wyslane
        '
        Me.Button_Odswiez_Wyslane.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Odswiez_Wyslane.BackgroundImage = CType(resources.GetObject("Button_Odswiez_Wyslane.BackgroundImage"), System.Drawing.Image)
        Me.Button_Odswiez_Wyslane.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Odswiez_Wyslane.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Odswiez_Wyslane.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Odswiez_Wyslane.Image = CType(resources.GetObject("Button_Odswiez_Wyslane.Image"), System.Drawing.Image)
        Me.Button_Odswiez_Wyslane.Location = New System.Drawing.Point(424, 2)
        Me.Button_Odswiez_Wyslane.Name = "Button_Odswiez_Wyslane"
        Me.Button_Odswiez_Wyslane.Size = New System.Drawing.Size(30, 30)
        Me.Button_Odswiez_Wyslane.TabIndex = 78
        Me.Button_Odswiez_Wyslane.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Odswiez_Wyslane.UseVisualStyleBackColor = True
        '
        'DGV_Wyslane
        '
        Me.DGV_Wyslane.AccessibleName = ""
        Me.DGV_Wyslane.AllowUserToAddRows = False
        Me.DGV_Wyslane.AllowUserToDeleteRows = False
        Me.DGV_Wyslane.AllowUserToResizeRows = False
        Me.DGV_Wyslane.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Wyslane.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Wyslane.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DGV_Wyslane.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Wyslane.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DGV_Wyslane.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Wyslane.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Wyslane_ID, Me.DGV_Wyslane_Check, Me.DGV_Wyslane_DdfID, Me.DGV_Wyslane_Bufor, Me.DGV_Wyslane_Typ, Me.DGV_Wyslane_Dokument, Me.DGV_Wyslane_KNT, Me.DGV_Wyslane_Data, Me.DGV_Wyslane_Email, Me.DGV_Wyslane_TrN_Korekta, Me.DGV_Wyslane_TrN_ZwrId})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Wyslane.DefaultCellStyle = DataGridViewCellStyle16
        Me.DGV_Wyslane.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_Wyslane.EnableHeadersVisualStyles = False
        Me.DGV_Wyslane.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Wyslane.Location = New System.Drawing.Point(3, 35)
        Me.DGV_Wyslane.Margin = New System.Windows.Forms.Padding(0)
        Me.DGV_Wyslane.MultiSelect = False
        Me.DGV_Wyslane.Name = "DGV_Wyslane"
        Me.DGV_Wyslane.ReadOnly = True
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Wyslane.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.DGV_Wyslane.RowHeadersVisible = False
        Me.DGV_Wyslane.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.DGV_Wyslane.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV_Wyslane.RowTemplate.Height = 18
        Me.DGV_Wyslane.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Wyslane.Size = New System.Drawing.Size(454, 252)
        Me.DGV_Wyslane.TabIndex = 76
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button_Wyslij_ALL, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_Wyslij_Zaznaczone, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 296)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(457, 54)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'Button_Wyslij_ALL
        '
        Me.Button_Wyslij_ALL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Wyslij_ALL.BackgroundImage = CType(resources.GetObject("Button_Wyslij_ALL.BackgroundImage"), System.Drawing.Image)
        Me.Button_Wyslij_ALL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Wyslij_ALL.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Wyslij_ALL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Wyslij_ALL.Image = CType(resources.GetObject("Button_Wyslij_ALL.Image"), System.Drawing.Image)
        Me.Button_Wyslij_ALL.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_Wyslij_ALL.Location = New System.Drawing.Point(231, 12)
        Me.Button_Wyslij_ALL.Name = "Button_Wyslij_ALL"
        Me.Button_Wyslij_ALL.Size = New System.Drawing.Size(223, 39)
        Me.Button_Wyslij_ALL.TabIndex = 76
        Me.Button_Wyslij_ALL.Text = "Wyślij teraz wszystkie dokumenty"
        Me.Button_Wyslij_ALL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Wyslij_ALL.UseVisualStyleBackColor = True
        '
        'Button_Wyslij_Zaznaczone
        '
        Me.Button_Wyslij_Zaznaczone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Wyslij_Zaznaczone.BackgroundImage = CType(resources.GetObject("Button_Wyslij_Zaznaczone.BackgroundImage"), System.Drawing.Image)
        Me.Button_Wyslij_Zaznaczone.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Wyslij_Zaznaczone.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Wyslij_Zaznaczone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Wyslij_Zaznaczone.Image = CType(resources.GetObject("Button_Wyslij_Zaznaczone.Image"), System.Drawing.Image)
        Me.Button_Wyslij_Zaznaczone.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_Wyslij_Zaznaczone.Location = New System.Drawing.Point(3, 12)
        Me.Button_Wyslij_Zaznaczone.Name = "Button_Wyslij_Zaznaczone"
        Me.Button_Wyslij_Zaznaczone.Size = New System.Drawing.Size(222, 39)
        Me.Button_Wyslij_Zaznaczone.TabIndex = 75
        Me.Button_Wyslij_Zaznaczone.Text = "Wyślij teraz zaznaczone dokumenty" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Button_Wyslij_Zaznaczone.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Wyslij_Zaznaczone.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.DateTimePicker2)
        Me.Panel3.Controls.Add(Me.DateTimePicker1)
        Me.Panel3.Controls.Add(Me.Button_Wyslij_Ponownie)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(466, 296)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(457, 54)
        Me.Panel3.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(137, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 30)
        Me.Button1.TabIndex = 79
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(12, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 13)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "do"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 13)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "od"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker2.CustomFormat = "yyyy-MM-dd"
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(37, 30)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(94, 20)
        Me.DateTimePicker2.TabIndex = 79
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker1.CustomFormat = "yyyy-MM-dd"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(37, 4)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(94, 20)
        Me.DateTimePicker1.TabIndex = 78
        '
        'Button_Wyslij_Ponownie
        '
        Me.Button_Wyslij_Ponownie.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Wyslij_Ponownie.BackgroundImage = CType(resources.GetObject("Button_Wyslij_Ponownie.BackgroundImage"), System.Drawing.Image)
        Me.Button_Wyslij_Ponownie.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Wyslij_Ponownie.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Wyslij_Ponownie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Wyslij_Ponownie.Image = CType(resources.GetObject("Button_Wyslij_Ponownie.Image"), System.Drawing.Image)
        Me.Button_Wyslij_Ponownie.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_Wyslij_Ponownie.Location = New System.Drawing.Point(231, 12)
        Me.Button_Wyslij_Ponownie.Name = "Button_Wyslij_Ponownie"
        Me.Button_Wyslij_Ponownie.Size = New System.Drawing.Size(223, 39)
        Me.Button_Wyslij_Ponownie.TabIndex = 77
        Me.Button_Wyslij_Ponownie.Text = "Wyślij ponownie zaznaczone dokumenty"
        Me.Button_Wyslij_Ponownie.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Wyslij_Ponownie.UseVisualStyleBackColor = True
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker3.CustomFormat = "HH:mm"
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker3.Location = New System.Drawing.Point(725, 11)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.ShowUpDown = True
        Me.DateTimePicker3.Size = New System.Drawing.Size(62, 20)
        Me.DateTimePicker3.TabIndex = 79
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(572, 12)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(147, 17)
        Me.CheckBox2.TabIndex = 80
        Me.CheckBox2.Text = "Wysyłaj o godzinie:"
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'DGV_Dok_ID
        '
        Me.DGV_Dok_ID.DataPropertyName = "Trn_TrnID"
        Me.DGV_Dok_ID.HeaderText = "id"
        Me.DGV_Dok_ID.Name = "DGV_Dok_ID"
        Me.DGV_Dok_ID.ReadOnly = True
        Me.DGV_Dok_ID.Visible = False
        '
        'DGV_Dok_Check
        '
        Me.DGV_Dok_Check.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_Dok_Check.HeaderText = ""
        Me.DGV_Dok_Check.Name = "DGV_Dok_Check"
        Me.DGV_Dok_Check.ReadOnly = True
        Me.DGV_Dok_Check.Width = 5
        '
        'DGV_Dok_DdfID
        '
        Me.DGV_Dok_DdfID.DataPropertyName = "TrN_DDfId"
        Me.DGV_Dok_DdfID.HeaderText = "DdfID"
        Me.DGV_Dok_DdfID.Name = "DGV_Dok_DdfID"
        Me.DGV_Dok_DdfID.ReadOnly = True
        Me.DGV_Dok_DdfID.Visible = False
        '
        'DGV_Dok_Bufor
        '
        Me.DGV_Dok_Bufor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGV_Dok_Bufor.DataPropertyName = "TrN_Bufor"
        Me.DGV_Dok_Bufor.HeaderText = "B"
        Me.DGV_Dok_Bufor.Name = "DGV_Dok_Bufor"
        Me.DGV_Dok_Bufor.ReadOnly = True
        Me.DGV_Dok_Bufor.Width = 25
        '
        'DGV_Dok_Typ
        '
        Me.DGV_Dok_Typ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_Dok_Typ.DataPropertyName = "Typ"
        Me.DGV_Dok_Typ.HeaderText = "Typ"
        Me.DGV_Dok_Typ.Name = "DGV_Dok_Typ"
        Me.DGV_Dok_Typ.ReadOnly = True
        Me.DGV_Dok_Typ.Width = 52
        '
        'DGV_Dok_Dokument
        '
        Me.DGV_Dok_Dokument.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Dok_Dokument.DataPropertyName = "trn_numerpelny"
        Me.DGV_Dok_Dokument.HeaderText = "Dokument"
        Me.DGV_Dok_Dokument.Name = "DGV_Dok_Dokument"
        Me.DGV_Dok_Dokument.ReadOnly = True
        '
        'DGV_Dok_KNT
        '
        Me.DGV_Dok_KNT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_Dok_KNT.DataPropertyName = "Knt_Kod"
        Me.DGV_Dok_KNT.HeaderText = "Kontrahent"
        Me.DGV_Dok_KNT.Name = "DGV_Dok_KNT"
        Me.DGV_Dok_KNT.ReadOnly = True
        Me.DGV_Dok_KNT.Width = 93
        '
        'DGV_Dok_Data
        '
        Me.DGV_Dok_Data.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_Dok_Data.DataPropertyName = "TrN_DataDok"
        DataGridViewCellStyle13.Format = "d"
        DataGridViewCellStyle13.NullValue = Nothing
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Dok_Data.DefaultCellStyle = DataGridViewCellStyle13
        Me.DGV_Dok_Data.HeaderText = "Data"
        Me.DGV_Dok_Data.Name = "DGV_Dok_Data"
        Me.DGV_Dok_Data.ReadOnly = True
        Me.DGV_Dok_Data.Width = 58
        '
        'DGV_Dok_Email
        '
        Me.DGV_Dok_Email.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Dok_Email.DataPropertyName = "email"
        Me.DGV_Dok_Email.HeaderText = "e-mail"
        Me.DGV_Dok_Email.Name = "DGV_Dok_Email"
        Me.DGV_Dok_Email.ReadOnly = True
        Me.DGV_Dok_Email.Visible = False
        '
        'DGV_Dok_TrN_Korekta
        '
        Me.DGV_Dok_TrN_Korekta.DataPropertyName = "TrN_Korekta"
        Me.DGV_Dok_TrN_Korekta.HeaderText = "TrN_Korekta"
        Me.DGV_Dok_TrN_Korekta.Name = "DGV_Dok_TrN_Korekta"
        Me.DGV_Dok_TrN_Korekta.ReadOnly = True
        Me.DGV_Dok_TrN_Korekta.Visible = False
        '
        'DGV_Dok_TrN_ZwrId
        '
        Me.DGV_Dok_TrN_ZwrId.DataPropertyName = "TrN_ZwrId"
        Me.DGV_Dok_TrN_ZwrId.HeaderText = "TrN_ZwrId"
        Me.DGV_Dok_TrN_ZwrId.Name = "DGV_Dok_TrN_ZwrId"
        Me.DGV_Dok_TrN_ZwrId.ReadOnly = True
        Me.DGV_Dok_TrN_ZwrId.Visible = False
        '
        'DGV_Wyslane_ID
        '
        Me.DGV_Wyslane_ID.DataPropertyName = "Trn_TrnID"
        Me.DGV_Wyslane_ID.HeaderText = "id"
        Me.DGV_Wyslane_ID.Name = "DGV_Wyslane_ID"
        Me.DGV_Wyslane_ID.ReadOnly = True
        Me.DGV_Wyslane_ID.Visible = False
        '
        'DGV_Wyslane_Check
        '
        Me.DGV_Wyslane_Check.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_Wyslane_Check.HeaderText = ""
        Me.DGV_Wyslane_Check.Name = "DGV_Wyslane_Check"
        Me.DGV_Wyslane_Check.ReadOnly = True
        Me.DGV_Wyslane_Check.Width = 5
        '
        'DGV_Wyslane_DdfID
        '
        Me.DGV_Wyslane_DdfID.DataPropertyName = "TrN_DDfId"
        Me.DGV_Wyslane_DdfID.HeaderText = "DdfID"
        Me.DGV_Wyslane_DdfID.Name = "DGV_Wyslane_DdfID"
        Me.DGV_Wyslane_DdfID.ReadOnly = True
        Me.DGV_Wyslane_DdfID.Visible = False
        '
        'DGV_Wyslane_Bufor
        '
        Me.DGV_Wyslane_Bufor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGV_Wyslane_Bufor.DataPropertyName = "TrN_Bufor"
        Me.DGV_Wyslane_Bufor.HeaderText = "B"
        Me.DGV_Wyslane_Bufor.Name = "DGV_Wyslane_Bufor"
        Me.DGV_Wyslane_Bufor.ReadOnly = True
        Me.DGV_Wyslane_Bufor.Width = 25
        '
        'DGV_Wyslane_Typ
        '
        Me.DGV_Wyslane_Typ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_Wyslane_Typ.DataPropertyName = "Typ"
        Me.DGV_Wyslane_Typ.HeaderText = "Typ"
        Me.DGV_Wyslane_Typ.Name = "DGV_Wyslane_Typ"
        Me.DGV_Wyslane_Typ.ReadOnly = True
        Me.DGV_Wyslane_Typ.Width = 52
        '
        'DGV_Wyslane_Dokument
        '
        Me.DGV_Wyslane_Dokument.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Wyslane_Dokument.DataPropertyName = "trn_numerpelny"
        Me.DGV_Wyslane_Dokument.HeaderText = "Dokument"
        Me.DGV_Wyslane_Dokument.Name = "DGV_Wyslane_Dokument"
        Me.DGV_Wyslane_Dokument.ReadOnly = True
        '
        'DGV_Wyslane_KNT
        '
        Me.DGV_Wyslane_KNT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_Wyslane_KNT.DataPropertyName = "Knt_Kod"
        Me.DGV_Wyslane_KNT.HeaderText = "Kontrahent"
        Me.DGV_Wyslane_KNT.Name = "DGV_Wyslane_KNT"
        Me.DGV_Wyslane_KNT.ReadOnly = True
        Me.DGV_Wyslane_KNT.Width = 93
        '
        'DGV_Wyslane_Data
        '
        Me.DGV_Wyslane_Data.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_Wyslane_Data.DataPropertyName = "TrN_DataDok"
        DataGridViewCellStyle18.Format = "d"
        DataGridViewCellStyle18.NullValue = Nothing
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Wyslane_Data.DefaultCellStyle = DataGridViewCellStyle18
        Me.DGV_Wyslane_Data.HeaderText = "Data"
        Me.DGV_Wyslane_Data.Name = "DGV_Wyslane_Data"
        Me.DGV_Wyslane_Data.ReadOnly = True
        Me.DGV_Wyslane_Data.Width = 58
        '
        'DGV_Wyslane_Email
        '
        Me.DGV_Wyslane_Email.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Wyslane_Email.DataPropertyName = "email"
        Me.DGV_Wyslane_Email.HeaderText = "e-mail"
        Me.DGV_Wyslane_Email.Name = "DGV_Wyslane_Email"
        Me.DGV_Wyslane_Email.ReadOnly = True
        Me.DGV_Wyslane_Email.Visible = False
        '
        'DGV_Wyslane_TrN_Korekta
        '
        Me.DGV_Wyslane_TrN_Korekta.DataPropertyName = "TrN_Korekta"
        Me.DGV_Wyslane_TrN_Korekta.HeaderText = "TrN_Korekta"
        Me.DGV_Wyslane_TrN_Korekta.Name = "DGV_Wyslane_TrN_Korekta"
        Me.DGV_Wyslane_TrN_Korekta.ReadOnly = True
        Me.DGV_Wyslane_TrN_Korekta.Visible = False
        '
        'DGV_Wyslane_TrN_ZwrId
        '
        Me.DGV_Wyslane_TrN_ZwrId.DataPropertyName = "TrN_ZwrId"
        Me.DGV_Wyslane_TrN_ZwrId.HeaderText = "TrN_ZwrId"
        Me.DGV_Wyslane_TrN_ZwrId.Name = "DGV_Wyslane_TrN_ZwrId"
        Me.DGV_Wyslane_TrN_ZwrId.ReadOnly = True
        Me.DGV_Wyslane_TrN_ZwrId.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 431)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.DateTimePicker3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "JK_OPT_E_Faktura"
        Me.Controls.SetChildIndex(Me.NumericUpDown1, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.CheckBox1, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.DateTimePicker3, 0)
        Me.Controls.SetChildIndex(Me.CheckBox2, 0)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Dok, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DGV_Wyslane, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents DGV_Dok As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents DGV_Wyslane As System.Windows.Forms.DataGridView
    Friend WithEvents Button_Wyslij_Zaznaczone As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button_Wyslij_ALL As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button_Wyslij_Ponownie As System.Windows.Forms.Button
    Friend WithEvents Button_Odswiez_Dok As System.Windows.Forms.Button
    Friend WithEvents Button_Odswiez_Wyslane As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents DGV_Dok_ID As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Dok_Check As DataGridViewCheckBoxColumn
    Friend WithEvents DGV_Dok_DdfID As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Dok_Bufor As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Dok_Typ As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Dok_Dokument As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Dok_KNT As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Dok_Data As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Dok_Email As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Dok_TrN_Korekta As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Dok_TrN_ZwrId As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Wyslane_ID As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Wyslane_Check As DataGridViewCheckBoxColumn
    Friend WithEvents DGV_Wyslane_DdfID As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Wyslane_Bufor As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Wyslane_Typ As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Wyslane_Dokument As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Wyslane_KNT As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Wyslane_Data As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Wyslane_Email As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Wyslane_TrN_Korekta As DataGridViewTextBoxColumn
    Friend WithEvents DGV_Wyslane_TrN_ZwrId As DataGridViewTextBoxColumn
End Class
