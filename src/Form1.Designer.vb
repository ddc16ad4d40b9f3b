<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits JK_Bibliotekax_4.Form_Pusta

    'Formularz przesłania metodę dispose, aby wyczyścić listę składników.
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

    'Wymagane przez Projektanta formularzy systemu Windows
    Private components As System.ComponentModel.IContainer

    'UWAGA: następująca procedura jest wymagana przez Projektanta formularzy systemu Windows
    'Możesz to modyfikować, używając Projektanta formularzy systemu Windows. Nie należy
    'modyfikować za pomocą edytora kodu.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RadioButton_TZ_BrakProduktuNaDzien = New System.Windows.Forms.RadioButton()
        Me.RadioButton_TZ_BrakSurowca = New System.Windows.Forms.RadioButton()
        Me.RadioButton_TZ_ALL = New System.Windows.Forms.RadioButton()
        Me.DTP_StanNa = New System.Windows.Forms.DateTimePicker()
        Me.Button_Generuj = New System.Windows.Forms.Button()
        Me.Button_Filtruj_TZ = New System.Windows.Forms.Button()
        Me.TextBox_TZ_Filtruj = New System.Windows.Forms.TextBox()
        Me.Button_TZ_CheckAll = New System.Windows.Forms.Button()
        Me.Button_TZ_UnCheckAll = New System.Windows.Forms.Button()
        Me.TreeView_Receptury = New System.Windows.Forms.TreeView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_CenaWazona = New System.Windows.Forms.RadioButton()
        Me.RadioButton_CenaCennik = New System.Windows.Forms.RadioButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DGV_Towary = New System.Windows.Forms.DataGridView()
        Me.DGV_Towary_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_TWR_USL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_IDsurowca = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_Receptura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_Kod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_JMsurowca = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_IloscRW = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_JM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_Ilosc0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_Ilosc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_IloscZreki = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_JM_pods = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_IloscJMpods0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_IloscJMpods = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_Cena = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_CenaWyrobu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_CenaSurowca = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_CenaZreki = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_Wartosc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_Nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary_Magazyn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button_Filtruj_Towary = New System.Windows.Forms.Button()
        Me.TextBox_Towary_Filtruj = New System.Windows.Forms.TextBox()
        Me.Panel_ALL = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DGV_Towary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel_ALL.SuspendLayout()
        Me.SuspendLayout()
        '
        '_Form_Opcje
        '
        Me._Form_Opcje.Location = New System.Drawing.Point(22, 22)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(198, 13)
        Me.Label2.TabIndex = 84
        Me.Label2.Text = "Towary złożone z recepturami (surowce)"
        '
        'RadioButton_TZ_BrakProduktuNaDzien
        '
        Me.RadioButton_TZ_BrakProduktuNaDzien.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_TZ_BrakProduktuNaDzien.AutoSize = True
        Me.RadioButton_TZ_BrakProduktuNaDzien.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_TZ_BrakProduktuNaDzien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_TZ_BrakProduktuNaDzien.Location = New System.Drawing.Point(11, 448)
        Me.RadioButton_TZ_BrakProduktuNaDzien.Name = "RadioButton_TZ_BrakProduktuNaDzien"
        Me.RadioButton_TZ_BrakProduktuNaDzien.Size = New System.Drawing.Size(174, 17)
        Me.RadioButton_TZ_BrakProduktuNaDzien.TabIndex = 90
        Me.RadioButton_TZ_BrakProduktuNaDzien.Text = "TZ z brakiem produktu na dzień"
        Me.RadioButton_TZ_BrakProduktuNaDzien.UseVisualStyleBackColor = False
        '
        'RadioButton_TZ_BrakSurowca
        '
        Me.RadioButton_TZ_BrakSurowca.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_TZ_BrakSurowca.AutoSize = True
        Me.RadioButton_TZ_BrakSurowca.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_TZ_BrakSurowca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_TZ_BrakSurowca.Location = New System.Drawing.Point(11, 425)
        Me.RadioButton_TZ_BrakSurowca.Name = "RadioButton_TZ_BrakSurowca"
        Me.RadioButton_TZ_BrakSurowca.Size = New System.Drawing.Size(129, 17)
        Me.RadioButton_TZ_BrakSurowca.TabIndex = 92
        Me.RadioButton_TZ_BrakSurowca.Text = "TZ z brakiem surowca"
        Me.RadioButton_TZ_BrakSurowca.UseVisualStyleBackColor = False
        Me.RadioButton_TZ_BrakSurowca.Visible = False
        '
        'RadioButton_TZ_ALL
        '
        Me.RadioButton_TZ_ALL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButton_TZ_ALL.AutoSize = True
        Me.RadioButton_TZ_ALL.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton_TZ_ALL.Checked = True
        Me.RadioButton_TZ_ALL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_TZ_ALL.Location = New System.Drawing.Point(11, 402)
        Me.RadioButton_TZ_ALL.Name = "RadioButton_TZ_ALL"
        Me.RadioButton_TZ_ALL.Size = New System.Drawing.Size(89, 17)
        Me.RadioButton_TZ_ALL.TabIndex = 91
        Me.RadioButton_TZ_ALL.TabStop = True
        Me.RadioButton_TZ_ALL.Text = "Wszystkie TZ"
        Me.RadioButton_TZ_ALL.UseVisualStyleBackColor = False
        '
        'DTP_StanNa
        '
        Me.DTP_StanNa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DTP_StanNa.Checked = False
        Me.DTP_StanNa.CustomFormat = "yyyy-MM-dd"
        Me.DTP_StanNa.Enabled = False
        Me.DTP_StanNa.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_StanNa.Location = New System.Drawing.Point(190, 448)
        Me.DTP_StanNa.Name = "DTP_StanNa"
        Me.DTP_StanNa.Size = New System.Drawing.Size(89, 20)
        Me.DTP_StanNa.TabIndex = 86
        '
        'Button_Generuj
        '
        Me.Button_Generuj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Generuj.BackgroundImage = CType(resources.GetObject("Button_Generuj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Generuj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Generuj.Image = CType(resources.GetObject("Button_Generuj.Image"), System.Drawing.Image)
        Me.Button_Generuj.Location = New System.Drawing.Point(1007, 415)
        Me.Button_Generuj.Name = "Button_Generuj"
        Me.Button_Generuj.Size = New System.Drawing.Size(176, 50)
        Me.Button_Generuj.TabIndex = 94
        Me.Button_Generuj.Text = "Generuj RW / PW"
        Me.Button_Generuj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_Generuj.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Generuj.UseVisualStyleBackColor = True
        '
        'Button_Filtruj_TZ
        '
        Me.Button_Filtruj_TZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Filtruj_TZ.BackgroundImage = CType(resources.GetObject("Button_Filtruj_TZ.BackgroundImage"), System.Drawing.Image)
        Me.Button_Filtruj_TZ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Filtruj_TZ.Image = CType(resources.GetObject("Button_Filtruj_TZ.Image"), System.Drawing.Image)
        Me.Button_Filtruj_TZ.Location = New System.Drawing.Point(229, 5)
        Me.Button_Filtruj_TZ.Name = "Button_Filtruj_TZ"
        Me.Button_Filtruj_TZ.Size = New System.Drawing.Size(33, 26)
        Me.Button_Filtruj_TZ.TabIndex = 95
        Me.Button_Filtruj_TZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_Filtruj_TZ.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Filtruj_TZ.UseVisualStyleBackColor = True
        '
        'TextBox_TZ_Filtruj
        '
        Me.TextBox_TZ_Filtruj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_TZ_Filtruj.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_TZ_Filtruj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox_TZ_Filtruj.Location = New System.Drawing.Point(81, 9)
        Me.TextBox_TZ_Filtruj.Name = "TextBox_TZ_Filtruj"
        Me.TextBox_TZ_Filtruj.Size = New System.Drawing.Size(142, 15)
        Me.TextBox_TZ_Filtruj.TabIndex = 97
        '
        'Button_TZ_CheckAll
        '
        Me.Button_TZ_CheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_TZ_CheckAll.BackgroundImage = CType(resources.GetObject("Button_TZ_CheckAll.BackgroundImage"), System.Drawing.Image)
        Me.Button_TZ_CheckAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_TZ_CheckAll.Image = CType(resources.GetObject("Button_TZ_CheckAll.Image"), System.Drawing.Image)
        Me.Button_TZ_CheckAll.Location = New System.Drawing.Point(3, 5)
        Me.Button_TZ_CheckAll.Name = "Button_TZ_CheckAll"
        Me.Button_TZ_CheckAll.Size = New System.Drawing.Size(33, 26)
        Me.Button_TZ_CheckAll.TabIndex = 98
        Me.Button_TZ_CheckAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_TZ_CheckAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_TZ_CheckAll.UseVisualStyleBackColor = True
        '
        'Button_TZ_UnCheckAll
        '
        Me.Button_TZ_UnCheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_TZ_UnCheckAll.BackgroundImage = CType(resources.GetObject("Button_TZ_UnCheckAll.BackgroundImage"), System.Drawing.Image)
        Me.Button_TZ_UnCheckAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_TZ_UnCheckAll.Image = CType(resources.GetObject("Button_TZ_UnCheckAll.Image"), System.Drawing.Image)
        Me.Button_TZ_UnCheckAll.Location = New System.Drawing.Point(42, 5)
        Me.Button_TZ_UnCheckAll.Name = "Button_TZ_UnCheckAll"
        Me.Button_TZ_UnCheckAll.Size = New System.Drawing.Size(33, 26)
        Me.Button_TZ_UnCheckAll.TabIndex = 99
        Me.Button_TZ_UnCheckAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_TZ_UnCheckAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_TZ_UnCheckAll.UseVisualStyleBackColor = True
        '
        'TreeView_Receptury
        '
        Me.TreeView_Receptury.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView_Receptury.BackColor = System.Drawing.Color.White
        Me.TreeView_Receptury.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView_Receptury.CheckBoxes = True
        Me.TreeView_Receptury.LineColor = System.Drawing.Color.SteelBlue
        Me.TreeView_Receptury.Location = New System.Drawing.Point(3, 16)
        Me.TreeView_Receptury.Name = "TreeView_Receptury"
        Me.TreeView_Receptury.Size = New System.Drawing.Size(259, 323)
        Me.TreeView_Receptury.TabIndex = 101
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(271, 388)
        Me.TableLayoutPanel1.TabIndex = 102
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Button_TZ_CheckAll)
        Me.Panel3.Controls.Add(Me.Button_TZ_UnCheckAll)
        Me.Panel3.Controls.Add(Me.Button_Filtruj_TZ)
        Me.Panel3.Controls.Add(Me.TextBox_TZ_Filtruj)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 351)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(265, 34)
        Me.Panel3.TabIndex = 104
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.TreeView_Receptury)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(265, 342)
        Me.Panel4.TabIndex = 105
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.RadioButton_CenaWazona)
        Me.GroupBox1.Controls.Add(Me.RadioButton_CenaCennik)
        Me.GroupBox1.Location = New System.Drawing.Point(303, 402)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(236, 66)
        Me.GroupBox1.TabIndex = 103
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ustal ceny produktów na podstawie:"
        '
        'RadioButton_CenaWazona
        '
        Me.RadioButton_CenaWazona.AutoSize = True
        Me.RadioButton_CenaWazona.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_CenaWazona.Location = New System.Drawing.Point(23, 42)
        Me.RadioButton_CenaWazona.Name = "RadioButton_CenaWazona"
        Me.RadioButton_CenaWazona.Size = New System.Drawing.Size(194, 17)
        Me.RadioButton_CenaWazona.TabIndex = 1
        Me.RadioButton_CenaWazona.Text = "średniej ważonej udziału w surowcu"
        Me.RadioButton_CenaWazona.UseVisualStyleBackColor = True
        '
        'RadioButton_CenaCennik
        '
        Me.RadioButton_CenaCennik.AutoSize = True
        Me.RadioButton_CenaCennik.Checked = True
        Me.RadioButton_CenaCennik.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_CenaCennik.Location = New System.Drawing.Point(23, 19)
        Me.RadioButton_CenaCennik.Name = "RadioButton_CenaCennik"
        Me.RadioButton_CenaCennik.Size = New System.Drawing.Size(96, 17)
        Me.RadioButton_CenaCennik.TabIndex = 0
        Me.RadioButton_CenaCennik.TabStop = True
        Me.RadioButton_CenaCennik.Text = "ceny z cennika"
        Me.RadioButton_CenaCennik.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 8)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1175, 388)
        Me.SplitContainer1.SplitterDistance = 271
        Me.SplitContainer1.TabIndex = 104
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(900, 388)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.DGV_Towary)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(894, 342)
        Me.Panel1.TabIndex = 105
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Składniki receptury (produkty)"
        '
        'DGV_Towary
        '
        Me.DGV_Towary.AccessibleName = ""
        Me.DGV_Towary.AllowUserToAddRows = False
        Me.DGV_Towary.AllowUserToDeleteRows = False
        Me.DGV_Towary.AllowUserToResizeRows = False
        Me.DGV_Towary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Towary.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Towary.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Towary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Towary.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Towary.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DGV_Towary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Towary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Towary_id, Me.DGV_Towary_TWR_USL, Me.DGV_Towary_IDsurowca, Me.DGV_Towary_Receptura, Me.DGV_Towary_Kod, Me.DGV_Towary_JMsurowca, Me.DGV_Towary_IloscRW, Me.DGV_Towary_JM, Me.DGV_Towary_Ilosc0, Me.DGV_Towary_Ilosc, Me.DGV_Towary_IloscZreki, Me.DGV_Towary_JM_pods, Me.DGV_Towary_IloscJMpods0, Me.DGV_Towary_IloscJMpods, Me.DGV_Towary_Cena, Me.DGV_Towary_CenaWyrobu, Me.DGV_Towary_CenaSurowca, Me.DGV_Towary_CenaZreki, Me.DGV_Towary_Wartosc, Me.DGV_Towary_Nazwa, Me.DGV_Towary_Magazyn})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary.DefaultCellStyle = DataGridViewCellStyle12
        Me.DGV_Towary.EnableHeadersVisualStyles = False
        Me.DGV_Towary.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Towary.Location = New System.Drawing.Point(3, 16)
        Me.DGV_Towary.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.DGV_Towary.MultiSelect = False
        Me.DGV_Towary.Name = "DGV_Towary"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Towary.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DGV_Towary.RowHeadersVisible = False
        Me.DGV_Towary.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Towary.RowsDefaultCellStyle = DataGridViewCellStyle14
        Me.DGV_Towary.RowTemplate.Height = 18
        Me.DGV_Towary.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Towary.Size = New System.Drawing.Size(891, 323)
        Me.DGV_Towary.TabIndex = 82
        '
        'DGV_Towary_id
        '
        Me.DGV_Towary_id.DataPropertyName = "PdS_TwrId"
        Me.DGV_Towary_id.HeaderText = "ID"
        Me.DGV_Towary_id.Name = "DGV_Towary_id"
        Me.DGV_Towary_id.ReadOnly = True
        Me.DGV_Towary_id.Visible = False
        Me.DGV_Towary_id.Width = 25
        '
        'DGV_Towary_TWR_USL
        '
        Me.DGV_Towary_TWR_USL.DataPropertyName = "Twr_Typ"
        Me.DGV_Towary_TWR_USL.HeaderText = "TWR_USŁ"
        Me.DGV_Towary_TWR_USL.Name = "DGV_Towary_TWR_USL"
        Me.DGV_Towary_TWR_USL.Visible = False
        Me.DGV_Towary_TWR_USL.Width = 73
        '
        'DGV_Towary_IDsurowca
        '
        Me.DGV_Towary_IDsurowca.DataPropertyName = "PdR_TwrId"
        Me.DGV_Towary_IDsurowca.HeaderText = "IDsurowca"
        Me.DGV_Towary_IDsurowca.Name = "DGV_Towary_IDsurowca"
        Me.DGV_Towary_IDsurowca.Visible = False
        Me.DGV_Towary_IDsurowca.Width = 72
        '
        'DGV_Towary_Receptura
        '
        Me.DGV_Towary_Receptura.DataPropertyName = "Receptura"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Towary_Receptura.DefaultCellStyle = DataGridViewCellStyle15
        Me.DGV_Towary_Receptura.HeaderText = "Receptura"
        Me.DGV_Towary_Receptura.Name = "DGV_Towary_Receptura"
        Me.DGV_Towary_Receptura.ReadOnly = True
        Me.DGV_Towary_Receptura.Visible = False
        Me.DGV_Towary_Receptura.Width = 71
        '
        'DGV_Towary_Kod
        '
        Me.DGV_Towary_Kod.DataPropertyName = "twr_kod"
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_Kod.DefaultCellStyle = DataGridViewCellStyle16
        Me.DGV_Towary_Kod.HeaderText = "Kod"
        Me.DGV_Towary_Kod.Name = "DGV_Towary_Kod"
        Me.DGV_Towary_Kod.ReadOnly = True
        Me.DGV_Towary_Kod.Width = 53
        '
        'DGV_Towary_JMsurowca
        '
        Me.DGV_Towary_JMsurowca.DataPropertyName = "PdR_JM"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_JMsurowca.DefaultCellStyle = DataGridViewCellStyle17
        Me.DGV_Towary_JMsurowca.HeaderText = "J.M. surowca"
        Me.DGV_Towary_JMsurowca.Name = "DGV_Towary_JMsurowca"
        Me.DGV_Towary_JMsurowca.ReadOnly = True
        Me.DGV_Towary_JMsurowca.Width = 97
        '
        'DGV_Towary_IloscRW
        '
        Me.DGV_Towary_IloscRW.DataPropertyName = "IloscSurowca"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle18.Format = "N2"
        DataGridViewCellStyle18.NullValue = Nothing
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_IloscRW.DefaultCellStyle = DataGridViewCellStyle18
        Me.DGV_Towary_IloscRW.HeaderText = "Ilość surowca"
        Me.DGV_Towary_IloscRW.Name = "DGV_Towary_IloscRW"
        '
        'DGV_Towary_JM
        '
        Me.DGV_Towary_JM.DataPropertyName = "PdS_Jm"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.NullValue = Nothing
        Me.DGV_Towary_JM.DefaultCellStyle = DataGridViewCellStyle19
        Me.DGV_Towary_JM.HeaderText = "J.M. wyrobu"
        Me.DGV_Towary_JM.Name = "DGV_Towary_JM"
        Me.DGV_Towary_JM.ReadOnly = True
        Me.DGV_Towary_JM.Width = 91
        '
        'DGV_Towary_Ilosc0
        '
        Me.DGV_Towary_Ilosc0.DataPropertyName = "PdS_Ilosc"
        Me.DGV_Towary_Ilosc0.HeaderText = "Ilosc0"
        Me.DGV_Towary_Ilosc0.Name = "DGV_Towary_Ilosc0"
        Me.DGV_Towary_Ilosc0.Visible = False
        Me.DGV_Towary_Ilosc0.Width = 65
        '
        'DGV_Towary_Ilosc
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N4"
        DataGridViewCellStyle20.NullValue = Nothing
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_Ilosc.DefaultCellStyle = DataGridViewCellStyle20
        Me.DGV_Towary_Ilosc.HeaderText = "Ilość wyrobu"
        Me.DGV_Towary_Ilosc.Name = "DGV_Towary_Ilosc"
        Me.DGV_Towary_Ilosc.ReadOnly = True
        Me.DGV_Towary_Ilosc.Width = 94
        '
        'DGV_Towary_IloscZreki
        '
        Me.DGV_Towary_IloscZreki.DataPropertyName = "IloscZreki"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle21.Format = "N4"
        DataGridViewCellStyle21.NullValue = "0,0000"
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_IloscZreki.DefaultCellStyle = DataGridViewCellStyle21
        Me.DGV_Towary_IloscZreki.HeaderText = "Ilość wyrobu z ręki"
        Me.DGV_Towary_IloscZreki.Name = "DGV_Towary_IloscZreki"
        Me.DGV_Towary_IloscZreki.Width = 106
        '
        'DGV_Towary_JM_pods
        '
        Me.DGV_Towary_JM_pods.DataPropertyName = "Twr_JM"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGV_Towary_JM_pods.DefaultCellStyle = DataGridViewCellStyle22
        Me.DGV_Towary_JM_pods.HeaderText = "JM pods. wyrobu"
        Me.DGV_Towary_JM_pods.Name = "DGV_Towary_JM_pods"
        Me.DGV_Towary_JM_pods.ReadOnly = True
        Me.DGV_Towary_JM_pods.Width = 115
        '
        'DGV_Towary_IloscJMpods0
        '
        Me.DGV_Towary_IloscJMpods0.DataPropertyName = "PdS_IloscJM"
        Me.DGV_Towary_IloscJMpods0.HeaderText = "IloscJMpods0"
        Me.DGV_Towary_IloscJMpods0.Name = "DGV_Towary_IloscJMpods0"
        Me.DGV_Towary_IloscJMpods0.Visible = False
        Me.DGV_Towary_IloscJMpods0.Width = 108
        '
        'DGV_Towary_IloscJMpods
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "N4"
        DataGridViewCellStyle23.NullValue = Nothing
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_IloscJMpods.DefaultCellStyle = DataGridViewCellStyle23
        Me.DGV_Towary_IloscJMpods.HeaderText = "Ilość wyrobu JM pods."
        Me.DGV_Towary_IloscJMpods.Name = "DGV_Towary_IloscJMpods"
        Me.DGV_Towary_IloscJMpods.ReadOnly = True
        Me.DGV_Towary_IloscJMpods.Width = 115
        '
        'DGV_Towary_Cena
        '
        Me.DGV_Towary_Cena.DataPropertyName = "cena"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "n2"
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_Cena.DefaultCellStyle = DataGridViewCellStyle24
        Me.DGV_Towary_Cena.HeaderText = "Cena"
        Me.DGV_Towary_Cena.Name = "DGV_Towary_Cena"
        Me.DGV_Towary_Cena.ReadOnly = True
        Me.DGV_Towary_Cena.Width = 60
        '
        'DGV_Towary_CenaWyrobu
        '
        Me.DGV_Towary_CenaWyrobu.DataPropertyName = "TwC_Wartosc"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "N2"
        DataGridViewCellStyle25.NullValue = Nothing
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_CenaWyrobu.DefaultCellStyle = DataGridViewCellStyle25
        Me.DGV_Towary_CenaWyrobu.HeaderText = "Cena wyrobu"
        Me.DGV_Towary_CenaWyrobu.Name = "DGV_Towary_CenaWyrobu"
        Me.DGV_Towary_CenaWyrobu.ReadOnly = True
        Me.DGV_Towary_CenaWyrobu.Visible = False
        Me.DGV_Towary_CenaWyrobu.Width = 95
        '
        'DGV_Towary_CenaSurowca
        '
        Me.DGV_Towary_CenaSurowca.DataPropertyName = "CenaSurowca"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "n2"
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_CenaSurowca.DefaultCellStyle = DataGridViewCellStyle26
        Me.DGV_Towary_CenaSurowca.HeaderText = "Cena surowca"
        Me.DGV_Towary_CenaSurowca.Name = "DGV_Towary_CenaSurowca"
        Me.DGV_Towary_CenaSurowca.ReadOnly = True
        Me.DGV_Towary_CenaSurowca.Visible = False
        Me.DGV_Towary_CenaSurowca.Width = 102
        '
        'DGV_Towary_CenaZreki
        '
        Me.DGV_Towary_CenaZreki.DataPropertyName = "CenaZreki"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle27.Format = "n2"
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_CenaZreki.DefaultCellStyle = DataGridViewCellStyle27
        Me.DGV_Towary_CenaZreki.HeaderText = "Cena z ręki JM pods."
        Me.DGV_Towary_CenaZreki.Name = "DGV_Towary_CenaZreki"
        Me.DGV_Towary_CenaZreki.Width = 109
        '
        'DGV_Towary_Wartosc
        '
        Me.DGV_Towary_Wartosc.DataPropertyName = "Wartosc"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "n2"
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Towary_Wartosc.DefaultCellStyle = DataGridViewCellStyle28
        Me.DGV_Towary_Wartosc.HeaderText = "Wartość JM pods."
        Me.DGV_Towary_Wartosc.Name = "DGV_Towary_Wartosc"
        Me.DGV_Towary_Wartosc.ReadOnly = True
        Me.DGV_Towary_Wartosc.Width = 94
        '
        'DGV_Towary_Nazwa
        '
        Me.DGV_Towary_Nazwa.DataPropertyName = "Twr_Nazwa"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Towary_Nazwa.DefaultCellStyle = DataGridViewCellStyle29
        Me.DGV_Towary_Nazwa.HeaderText = "Nazwa"
        Me.DGV_Towary_Nazwa.Name = "DGV_Towary_Nazwa"
        Me.DGV_Towary_Nazwa.ReadOnly = True
        Me.DGV_Towary_Nazwa.Width = 69
        '
        'DGV_Towary_Magazyn
        '
        Me.DGV_Towary_Magazyn.DataPropertyName = "Mag_Symbol"
        Me.DGV_Towary_Magazyn.HeaderText = "Magazyn docelowy"
        Me.DGV_Towary_Magazyn.Name = "DGV_Towary_Magazyn"
        Me.DGV_Towary_Magazyn.ReadOnly = True
        Me.DGV_Towary_Magazyn.Width = 126
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button_Filtruj_Towary)
        Me.Panel2.Controls.Add(Me.TextBox_Towary_Filtruj)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 351)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(894, 34)
        Me.Panel2.TabIndex = 104
        '
        'Button_Filtruj_Towary
        '
        Me.Button_Filtruj_Towary.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Filtruj_Towary.BackgroundImage = CType(resources.GetObject("Button_Filtruj_Towary.BackgroundImage"), System.Drawing.Image)
        Me.Button_Filtruj_Towary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Filtruj_Towary.Image = CType(resources.GetObject("Button_Filtruj_Towary.Image"), System.Drawing.Image)
        Me.Button_Filtruj_Towary.Location = New System.Drawing.Point(858, 5)
        Me.Button_Filtruj_Towary.Name = "Button_Filtruj_Towary"
        Me.Button_Filtruj_Towary.Size = New System.Drawing.Size(33, 26)
        Me.Button_Filtruj_Towary.TabIndex = 96
        Me.Button_Filtruj_Towary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_Filtruj_Towary.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Filtruj_Towary.UseVisualStyleBackColor = True
        '
        'TextBox_Towary_Filtruj
        '
        Me.TextBox_Towary_Filtruj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Towary_Filtruj.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_Towary_Filtruj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox_Towary_Filtruj.Location = New System.Drawing.Point(3, 9)
        Me.TextBox_Towary_Filtruj.Name = "TextBox_Towary_Filtruj"
        Me.TextBox_Towary_Filtruj.Size = New System.Drawing.Size(849, 15)
        Me.TextBox_Towary_Filtruj.TabIndex = 100
        '
        'Panel_ALL
        '
        Me.Panel_ALL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_ALL.BackColor = System.Drawing.Color.Transparent
        Me.Panel_ALL.Controls.Add(Me.SplitContainer1)
        Me.Panel_ALL.Controls.Add(Me.GroupBox1)
        Me.Panel_ALL.Controls.Add(Me.Button_Generuj)
        Me.Panel_ALL.Controls.Add(Me.RadioButton_TZ_BrakProduktuNaDzien)
        Me.Panel_ALL.Controls.Add(Me.RadioButton_TZ_BrakSurowca)
        Me.Panel_ALL.Controls.Add(Me.RadioButton_TZ_ALL)
        Me.Panel_ALL.Controls.Add(Me.DTP_StanNa)
        Me.Panel_ALL.Location = New System.Drawing.Point(5, 30)
        Me.Panel_ALL.Name = "Panel_ALL"
        Me.Panel_ALL.Size = New System.Drawing.Size(1194, 471)
        Me.Panel_ALL.TabIndex = 105
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1204, 541)
        Me.Controls.Add(Me.Panel_ALL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(914, 489)
        Me.Name = "Form1"
        Me.Text = "JK_OPT_Dekompletacja"
        Me.Controls.SetChildIndex(Me.Panel_ALL, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGV_Towary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel_ALL.ResumeLayout(False)
        Me.Panel_ALL.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioButton_TZ_BrakProduktuNaDzien As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_TZ_BrakSurowca As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_TZ_ALL As System.Windows.Forms.RadioButton
    Friend WithEvents DTP_StanNa As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button_Generuj As System.Windows.Forms.Button
    Friend WithEvents Button_Filtruj_TZ As System.Windows.Forms.Button
    Friend WithEvents TextBox_TZ_Filtruj As System.Windows.Forms.TextBox
    Friend WithEvents Button_TZ_CheckAll As System.Windows.Forms.Button
    Friend WithEvents Button_TZ_UnCheckAll As System.Windows.Forms.Button
    Friend WithEvents TreeView_Receptury As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_CenaWazona As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_CenaCennik As System.Windows.Forms.RadioButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents DGV_Towary As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button_Filtruj_Towary As System.Windows.Forms.Button
    Friend WithEvents TextBox_Towary_Filtruj As System.Windows.Forms.TextBox
    Friend WithEvents Panel_ALL As System.Windows.Forms.Panel
    Friend WithEvents DGV_Towary_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_TWR_USL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_IDsurowca As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_Receptura As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_Kod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_JMsurowca As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_IloscRW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_JM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_Ilosc0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_Ilosc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_IloscZreki As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_JM_pods As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_IloscJMpods0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_IloscJMpods As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_Cena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_CenaWyrobu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_CenaSurowca As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_CenaZreki As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_Wartosc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_Nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Towary_Magazyn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
