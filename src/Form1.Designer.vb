<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmb_Layers = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ckb_OnlySelect = New System.Windows.Forms.CheckBox()
        Me.ckb_SubShapes = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ckb_IncludingBackPages = New System.Windows.Forms.CheckBox()
        Me.opt_AllPages = New System.Windows.Forms.RadioButton()
        Me.opt_ActivePage = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ckb_IncludingSubFolders = New System.Windows.Forms.CheckBox()
        Me.btn_BrouseVsd = New System.Windows.Forms.Button()
        Me.opt_DocumentsFromFolder = New System.Windows.Forms.RadioButton()
        Me.opt_AllOpenDocuments = New System.Windows.Forms.RadioButton()
        Me.opt_ActiveDocument = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.ckb_ReplaceAllFound = New System.Windows.Forms.CheckBox()
        Me.lbl_StartPosition = New System.Windows.Forms.Label()
        Me.lbl_ReplaceCount = New System.Windows.Forms.Label()
        Me.num_StartPosition = New System.Windows.Forms.NumericUpDown()
        Me.num_ReplaceCount = New System.Windows.Forms.NumericUpDown()
        Me.ckb_None = New System.Windows.Forms.CheckBox()
        Me.ckb_CultureInvariant = New System.Windows.Forms.CheckBox()
        Me.ckb_ECMAScript = New System.Windows.Forms.CheckBox()
        Me.ckb_RightToLeft = New System.Windows.Forms.CheckBox()
        Me.ckb_IgnorePatternWhitespace = New System.Windows.Forms.CheckBox()
        Me.ckb_Compiled = New System.Windows.Forms.CheckBox()
        Me.ckb_ExplicitCapture = New System.Windows.Forms.CheckBox()
        Me.btn_ReplaceAll = New System.Windows.Forms.Button()
        Me.btn_FindAll = New System.Windows.Forms.Button()
        Me.ckb_Singleline = New System.Windows.Forms.CheckBox()
        Me.ckb_Multiline = New System.Windows.Forms.CheckBox()
        Me.ckb_IgnoreCase = New System.Windows.Forms.CheckBox()
        Me.cmb_Substitute = New System.Windows.Forms.ComboBox()
        Me.cmb_Pattern = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lbl_Info = New System.Windows.Forms.Label()
        Me.ckb_PasteRegExp = New System.Windows.Forms.CheckBox()
        Me.btn_ExecuteFromFile = New System.Windows.Forms.Button()
        Me.btn_BrouseFile = New System.Windows.Forms.Button()
        Me.txt_PathFile = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ckb_DocSaveAs = New System.Windows.Forms.CheckBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ckb_TopMost = New System.Windows.Forms.CheckBox()
        Me.lbl_Progress = New System.Windows.Forms.Label()
        Me.ckb_EventToLog = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.num_StartPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_ReplaceCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Close
        '
        Me.btn_Close.Location = New System.Drawing.Point(595, 470)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(75, 23)
        Me.btn_Close.TabIndex = 36
        Me.btn_Close.Text = "Закрыть"
        Me.btn_Close.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(332, 350)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Применить к: "
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmb_Layers)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 196)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(320, 88)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = " Слои: "
        '
        'cmb_Layers
        '
        Me.cmb_Layers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Layers.FormattingEnabled = True
        Me.cmb_Layers.Items.AddRange(New Object() {"Все слои и без слоя", "Без слоя", "Все слои", "Только видимые слои", "Только видимые слои и без слоя", "В имени слоя есть подстрока...", "Задать слой..."})
        Me.cmb_Layers.Location = New System.Drawing.Point(6, 50)
        Me.cmb_Layers.Name = "cmb_Layers"
        Me.cmb_Layers.Size = New System.Drawing.Size(308, 21)
        Me.cmb_Layers.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(171, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Объекты принадлежащие слою:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ckb_OnlySelect)
        Me.GroupBox4.Controls.Add(Me.ckb_SubShapes)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 290)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(320, 49)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = " Шейпы: "
        '
        'ckb_OnlySelect
        '
        Me.ckb_OnlySelect.AutoSize = True
        Me.ckb_OnlySelect.Location = New System.Drawing.Point(6, 19)
        Me.ckb_OnlySelect.Name = "ckb_OnlySelect"
        Me.ckb_OnlySelect.Size = New System.Drawing.Size(213, 17)
        Me.ckb_OnlySelect.TabIndex = 10
        Me.ckb_OnlySelect.Text = "Только среди выделенных объектов"
        Me.ckb_OnlySelect.UseVisualStyleBackColor = True
        '
        'ckb_SubShapes
        '
        Me.ckb_SubShapes.AutoSize = True
        Me.ckb_SubShapes.Location = New System.Drawing.Point(224, 19)
        Me.ckb_SubShapes.Name = "ckb_SubShapes"
        Me.ckb_SubShapes.Size = New System.Drawing.Size(78, 17)
        Me.ckb_SubShapes.TabIndex = 11
        Me.ckb_SubShapes.Text = "Субшейпы"
        Me.ckb_SubShapes.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ckb_IncludingBackPages)
        Me.GroupBox3.Controls.Add(Me.opt_AllPages)
        Me.GroupBox3.Controls.Add(Me.opt_ActivePage)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 120)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(320, 70)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Страницы: "
        '
        'ckb_IncludingBackPages
        '
        Me.ckb_IncludingBackPages.AutoSize = True
        Me.ckb_IncludingBackPages.Location = New System.Drawing.Point(6, 43)
        Me.ckb_IncludingBackPages.Name = "ckb_IncludingBackPages"
        Me.ckb_IncludingBackPages.Size = New System.Drawing.Size(171, 17)
        Me.ckb_IncludingBackPages.TabIndex = 8
        Me.ckb_IncludingBackPages.Text = "Включая фоновые страницы"
        Me.ckb_IncludingBackPages.UseVisualStyleBackColor = True
        '
        'opt_AllPages
        '
        Me.opt_AllPages.AutoSize = True
        Me.opt_AllPages.Location = New System.Drawing.Point(146, 19)
        Me.opt_AllPages.Name = "opt_AllPages"
        Me.opt_AllPages.Size = New System.Drawing.Size(96, 17)
        Me.opt_AllPages.TabIndex = 7
        Me.opt_AllPages.Text = "Все страницы"
        Me.opt_AllPages.UseVisualStyleBackColor = True
        '
        'opt_ActivePage
        '
        Me.opt_ActivePage.AutoSize = True
        Me.opt_ActivePage.Checked = True
        Me.opt_ActivePage.Location = New System.Drawing.Point(6, 19)
        Me.opt_ActivePage.Name = "opt_ActivePage"
        Me.opt_ActivePage.Size = New System.Drawing.Size(123, 17)
        Me.opt_ActivePage.TabIndex = 6
        Me.opt_ActivePage.TabStop = True
        Me.opt_ActivePage.Text = "Активная страница"
        Me.opt_ActivePage.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ckb_IncludingSubFolders)
        Me.GroupBox2.Controls.Add(Me.btn_BrouseVsd)
        Me.GroupBox2.Controls.Add(Me.opt_DocumentsFromFolder)
        Me.GroupBox2.Controls.Add(Me.opt_AllOpenDocuments)
        Me.GroupBox2.Controls.Add(Me.opt_ActiveDocument)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(320, 95)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Документы: "
        '
        'ckb_IncludingSubFolders
        '
        Me.ckb_IncludingSubFolders.AutoSize = True
        Me.ckb_IncludingSubFolders.Checked = True
        Me.ckb_IncludingSubFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckb_IncludingSubFolders.Location = New System.Drawing.Point(6, 65)
        Me.ckb_IncludingSubFolders.Name = "ckb_IncludingSubFolders"
        Me.ckb_IncludingSubFolders.Size = New System.Drawing.Size(164, 17)
        Me.ckb_IncludingSubFolders.TabIndex = 5
        Me.ckb_IncludingSubFolders.Text = "Включая вложенные папки"
        Me.ckb_IncludingSubFolders.UseVisualStyleBackColor = True
        '
        'btn_BrouseVsd
        '
        Me.btn_BrouseVsd.Enabled = False
        Me.btn_BrouseVsd.Location = New System.Drawing.Point(239, 40)
        Me.btn_BrouseVsd.Name = "btn_BrouseVsd"
        Me.btn_BrouseVsd.Size = New System.Drawing.Size(75, 23)
        Me.btn_BrouseVsd.TabIndex = 4
        Me.btn_BrouseVsd.Text = "Просмотр"
        Me.btn_BrouseVsd.UseVisualStyleBackColor = True
        '
        'opt_DocumentsFromFolder
        '
        Me.opt_DocumentsFromFolder.AutoSize = True
        Me.opt_DocumentsFromFolder.Location = New System.Drawing.Point(6, 42)
        Me.opt_DocumentsFromFolder.Name = "opt_DocumentsFromFolder"
        Me.opt_DocumentsFromFolder.Size = New System.Drawing.Size(200, 17)
        Me.opt_DocumentsFromFolder.TabIndex = 3
        Me.opt_DocumentsFromFolder.Text = "Документы находящиеся в папке:"
        Me.opt_DocumentsFromFolder.UseVisualStyleBackColor = True
        '
        'opt_AllOpenDocuments
        '
        Me.opt_AllOpenDocuments.AutoSize = True
        Me.opt_AllOpenDocuments.Location = New System.Drawing.Point(146, 19)
        Me.opt_AllOpenDocuments.Name = "opt_AllOpenDocuments"
        Me.opt_AllOpenDocuments.Size = New System.Drawing.Size(156, 17)
        Me.opt_AllOpenDocuments.TabIndex = 2
        Me.opt_AllOpenDocuments.Text = "Все открытые документы"
        Me.opt_AllOpenDocuments.UseVisualStyleBackColor = True
        '
        'opt_ActiveDocument
        '
        Me.opt_ActiveDocument.AutoSize = True
        Me.opt_ActiveDocument.Location = New System.Drawing.Point(6, 19)
        Me.opt_ActiveDocument.Name = "opt_ActiveDocument"
        Me.opt_ActiveDocument.Size = New System.Drawing.Size(126, 17)
        Me.opt_ActiveDocument.TabIndex = 1
        Me.opt_ActiveDocument.Text = "Активный документ"
        Me.opt_ActiveDocument.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.ckb_ReplaceAllFound)
        Me.GroupBox8.Controls.Add(Me.lbl_StartPosition)
        Me.GroupBox8.Controls.Add(Me.lbl_ReplaceCount)
        Me.GroupBox8.Controls.Add(Me.num_StartPosition)
        Me.GroupBox8.Controls.Add(Me.num_ReplaceCount)
        Me.GroupBox8.Controls.Add(Me.ckb_None)
        Me.GroupBox8.Controls.Add(Me.ckb_CultureInvariant)
        Me.GroupBox8.Controls.Add(Me.ckb_ECMAScript)
        Me.GroupBox8.Controls.Add(Me.ckb_RightToLeft)
        Me.GroupBox8.Controls.Add(Me.ckb_IgnorePatternWhitespace)
        Me.GroupBox8.Controls.Add(Me.ckb_Compiled)
        Me.GroupBox8.Controls.Add(Me.ckb_ExplicitCapture)
        Me.GroupBox8.Controls.Add(Me.btn_ReplaceAll)
        Me.GroupBox8.Controls.Add(Me.btn_FindAll)
        Me.GroupBox8.Controls.Add(Me.ckb_Singleline)
        Me.GroupBox8.Controls.Add(Me.ckb_Multiline)
        Me.GroupBox8.Controls.Add(Me.ckb_IgnoreCase)
        Me.GroupBox8.Controls.Add(Me.cmb_Substitute)
        Me.GroupBox8.Controls.Add(Me.cmb_Pattern)
        Me.GroupBox8.Controls.Add(Me.Label2)
        Me.GroupBox8.Controls.Add(Me.Label1)
        Me.GroupBox8.Location = New System.Drawing.Point(350, 12)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(320, 350)
        Me.GroupBox8.TabIndex = 4
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = " Поиск/Замена "
        '
        'ckb_ReplaceAllFound
        '
        Me.ckb_ReplaceAllFound.AutoSize = True
        Me.ckb_ReplaceAllFound.Checked = True
        Me.ckb_ReplaceAllFound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckb_ReplaceAllFound.Location = New System.Drawing.Point(9, 216)
        Me.ckb_ReplaceAllFound.Name = "ckb_ReplaceAllFound"
        Me.ckb_ReplaceAllFound.Size = New System.Drawing.Size(261, 17)
        Me.ckb_ReplaceAllFound.TabIndex = 24
        Me.ckb_ReplaceAllFound.Text = "Заменять все найденные вхождения в строке"
        Me.ckb_ReplaceAllFound.UseVisualStyleBackColor = True
        '
        'lbl_StartPosition
        '
        Me.lbl_StartPosition.AutoSize = True
        Me.lbl_StartPosition.Location = New System.Drawing.Point(6, 281)
        Me.lbl_StartPosition.Name = "lbl_StartPosition"
        Me.lbl_StartPosition.Size = New System.Drawing.Size(112, 13)
        Me.lbl_StartPosition.TabIndex = 75
        Me.lbl_StartPosition.Text = "Начинать с позиции:"
        '
        'lbl_ReplaceCount
        '
        Me.lbl_ReplaceCount.AutoSize = True
        Me.lbl_ReplaceCount.Location = New System.Drawing.Point(6, 246)
        Me.lbl_ReplaceCount.Name = "lbl_ReplaceCount"
        Me.lbl_ReplaceCount.Size = New System.Drawing.Size(170, 13)
        Me.lbl_ReplaceCount.TabIndex = 74
        Me.lbl_ReplaceCount.Text = "Заменять первые N вхождений:"
        '
        'num_StartPosition
        '
        Me.num_StartPosition.Location = New System.Drawing.Point(215, 278)
        Me.num_StartPosition.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.num_StartPosition.Name = "num_StartPosition"
        Me.num_StartPosition.Size = New System.Drawing.Size(93, 20)
        Me.num_StartPosition.TabIndex = 26
        '
        'num_ReplaceCount
        '
        Me.num_ReplaceCount.Location = New System.Drawing.Point(215, 244)
        Me.num_ReplaceCount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.num_ReplaceCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_ReplaceCount.Name = "num_ReplaceCount"
        Me.num_ReplaceCount.Size = New System.Drawing.Size(93, 20)
        Me.num_ReplaceCount.TabIndex = 25
        Me.num_ReplaceCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ckb_None
        '
        Me.ckb_None.AutoSize = True
        Me.ckb_None.Checked = True
        Me.ckb_None.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckb_None.Location = New System.Drawing.Point(215, 175)
        Me.ckb_None.Name = "ckb_None"
        Me.ckb_None.Size = New System.Drawing.Size(99, 17)
        Me.ckb_None.TabIndex = 23
        Me.ckb_None.Text = "По умолчанию"
        Me.ckb_None.UseVisualStyleBackColor = True
        '
        'ckb_CultureInvariant
        '
        Me.ckb_CultureInvariant.AutoSize = True
        Me.ckb_CultureInvariant.Location = New System.Drawing.Point(171, 150)
        Me.ckb_CultureInvariant.Name = "ckb_CultureInvariant"
        Me.ckb_CultureInvariant.Size = New System.Drawing.Size(137, 17)
        Me.ckb_CultureInvariant.TabIndex = 22
        Me.ckb_CultureInvariant.Text = "Регионал. параметры"
        Me.ckb_CultureInvariant.UseVisualStyleBackColor = True
        '
        'ckb_ECMAScript
        '
        Me.ckb_ECMAScript.AutoSize = True
        Me.ckb_ECMAScript.Location = New System.Drawing.Point(171, 125)
        Me.ckb_ECMAScript.Name = "ckb_ECMAScript"
        Me.ckb_ECMAScript.Size = New System.Drawing.Size(142, 17)
        Me.ckb_ECMAScript.TabIndex = 21
        Me.ckb_ECMAScript.Text = "Поведение ECMAScript"
        Me.ckb_ECMAScript.UseVisualStyleBackColor = True
        '
        'ckb_RightToLeft
        '
        Me.ckb_RightToLeft.AutoSize = True
        Me.ckb_RightToLeft.Location = New System.Drawing.Point(171, 75)
        Me.ckb_RightToLeft.Name = "ckb_RightToLeft"
        Me.ckb_RightToLeft.Size = New System.Drawing.Size(143, 17)
        Me.ckb_RightToLeft.TabIndex = 19
        Me.ckb_RightToLeft.Text = "Режим: Справа налево"
        Me.ckb_RightToLeft.UseVisualStyleBackColor = True
        '
        'ckb_IgnorePatternWhitespace
        '
        Me.ckb_IgnorePatternWhitespace.AutoSize = True
        Me.ckb_IgnorePatternWhitespace.Location = New System.Drawing.Point(171, 100)
        Me.ckb_IgnorePatternWhitespace.Name = "ckb_IgnorePatternWhitespace"
        Me.ckb_IgnorePatternWhitespace.Size = New System.Drawing.Size(145, 17)
        Me.ckb_IgnorePatternWhitespace.TabIndex = 20
        Me.ckb_IgnorePatternWhitespace.Text = "Игнорировать пробелы"
        Me.ckb_IgnorePatternWhitespace.UseVisualStyleBackColor = True
        '
        'ckb_Compiled
        '
        Me.ckb_Compiled.AutoSize = True
        Me.ckb_Compiled.Location = New System.Drawing.Point(9, 175)
        Me.ckb_Compiled.Name = "ckb_Compiled"
        Me.ckb_Compiled.Size = New System.Drawing.Size(167, 17)
        Me.ckb_Compiled.TabIndex = 18
        Me.ckb_Compiled.Text = "Компилировать выражение"
        Me.ckb_Compiled.UseVisualStyleBackColor = True
        '
        'ckb_ExplicitCapture
        '
        Me.ckb_ExplicitCapture.AutoSize = True
        Me.ckb_ExplicitCapture.Location = New System.Drawing.Point(9, 150)
        Me.ckb_ExplicitCapture.Name = "ckb_ExplicitCapture"
        Me.ckb_ExplicitCapture.Size = New System.Drawing.Size(143, 17)
        Me.ckb_ExplicitCapture.TabIndex = 17
        Me.ckb_ExplicitCapture.Text = "Только явные захваты"
        Me.ckb_ExplicitCapture.UseVisualStyleBackColor = True
        '
        'btn_ReplaceAll
        '
        Me.btn_ReplaceAll.AccessibleDescription = "Отмена"
        Me.btn_ReplaceAll.AccessibleName = "Cancel"
        Me.btn_ReplaceAll.Location = New System.Drawing.Point(185, 314)
        Me.btn_ReplaceAll.Name = "btn_ReplaceAll"
        Me.btn_ReplaceAll.Size = New System.Drawing.Size(123, 23)
        Me.btn_ReplaceAll.TabIndex = 28
        Me.btn_ReplaceAll.Text = "Заменить все"
        Me.btn_ReplaceAll.UseVisualStyleBackColor = True
        '
        'btn_FindAll
        '
        Me.btn_FindAll.AccessibleDescription = "Отмена"
        Me.btn_FindAll.AccessibleName = "Cancel"
        Me.btn_FindAll.Location = New System.Drawing.Point(9, 314)
        Me.btn_FindAll.Name = "btn_FindAll"
        Me.btn_FindAll.Size = New System.Drawing.Size(123, 23)
        Me.btn_FindAll.TabIndex = 27
        Me.btn_FindAll.Text = "Найти все"
        Me.btn_FindAll.UseVisualStyleBackColor = True
        '
        'ckb_Singleline
        '
        Me.ckb_Singleline.AutoSize = True
        Me.ckb_Singleline.Location = New System.Drawing.Point(9, 125)
        Me.ckb_Singleline.Name = "ckb_Singleline"
        Me.ckb_Singleline.Size = New System.Drawing.Size(137, 17)
        Me.ckb_Singleline.TabIndex = 16
        Me.ckb_Singleline.Text = "Однострочный режим"
        Me.ckb_Singleline.UseVisualStyleBackColor = True
        '
        'ckb_Multiline
        '
        Me.ckb_Multiline.AutoSize = True
        Me.ckb_Multiline.Location = New System.Drawing.Point(9, 100)
        Me.ckb_Multiline.Name = "ckb_Multiline"
        Me.ckb_Multiline.Size = New System.Drawing.Size(143, 17)
        Me.ckb_Multiline.TabIndex = 15
        Me.ckb_Multiline.Text = "Многострочный режим"
        Me.ckb_Multiline.UseVisualStyleBackColor = True
        '
        'ckb_IgnoreCase
        '
        Me.ckb_IgnoreCase.AutoSize = True
        Me.ckb_IgnoreCase.Location = New System.Drawing.Point(9, 75)
        Me.ckb_IgnoreCase.Name = "ckb_IgnoreCase"
        Me.ckb_IgnoreCase.Size = New System.Drawing.Size(141, 17)
        Me.ckb_IgnoreCase.TabIndex = 14
        Me.ckb_IgnoreCase.Text = "Игнорировать регистр"
        Me.ckb_IgnoreCase.UseVisualStyleBackColor = True
        '
        'cmb_Substitute
        '
        Me.cmb_Substitute.FormattingEnabled = True
        Me.cmb_Substitute.Location = New System.Drawing.Point(81, 43)
        Me.cmb_Substitute.Name = "cmb_Substitute"
        Me.cmb_Substitute.Size = New System.Drawing.Size(233, 21)
        Me.cmb_Substitute.TabIndex = 13
        '
        'cmb_Pattern
        '
        Me.cmb_Pattern.FormattingEnabled = True
        Me.cmb_Pattern.Location = New System.Drawing.Point(81, 18)
        Me.cmb_Pattern.Name = "cmb_Pattern"
        Me.cmb_Pattern.Size = New System.Drawing.Size(233, 21)
        Me.cmb_Pattern.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Заменить:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Найти:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lbl_Info)
        Me.GroupBox5.Controls.Add(Me.ckb_PasteRegExp)
        Me.GroupBox5.Controls.Add(Me.btn_ExecuteFromFile)
        Me.GroupBox5.Controls.Add(Me.btn_BrouseFile)
        Me.GroupBox5.Controls.Add(Me.txt_PathFile)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 370)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(658, 90)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Набор строк из файла: "
        '
        'lbl_Info
        '
        Me.lbl_Info.Enabled = False
        Me.lbl_Info.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Info.Location = New System.Drawing.Point(378, 56)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(193, 18)
        Me.lbl_Info.TabIndex = 18
        Me.lbl_Info.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckb_PasteRegExp
        '
        Me.ckb_PasteRegExp.AutoSize = True
        Me.ckb_PasteRegExp.Location = New System.Drawing.Point(12, 55)
        Me.ckb_PasteRegExp.Name = "ckb_PasteRegExp"
        Me.ckb_PasteRegExp.Size = New System.Drawing.Size(223, 17)
        Me.ckb_PasteRegExp.TabIndex = 31
        Me.ckb_PasteRegExp.Text = "Подставлять в регулярное выражение"
        Me.ckb_PasteRegExp.UseVisualStyleBackColor = True
        '
        'btn_ExecuteFromFile
        '
        Me.btn_ExecuteFromFile.Enabled = False
        Me.btn_ExecuteFromFile.Location = New System.Drawing.Point(577, 52)
        Me.btn_ExecuteFromFile.Name = "btn_ExecuteFromFile"
        Me.btn_ExecuteFromFile.Size = New System.Drawing.Size(75, 23)
        Me.btn_ExecuteFromFile.TabIndex = 33
        Me.btn_ExecuteFromFile.Text = "Выполнить"
        Me.btn_ExecuteFromFile.UseVisualStyleBackColor = True
        '
        'btn_BrouseFile
        '
        Me.btn_BrouseFile.Location = New System.Drawing.Point(577, 20)
        Me.btn_BrouseFile.Name = "btn_BrouseFile"
        Me.btn_BrouseFile.Size = New System.Drawing.Size(75, 23)
        Me.btn_BrouseFile.TabIndex = 30
        Me.btn_BrouseFile.Text = "Просмотр"
        Me.btn_BrouseFile.UseVisualStyleBackColor = True
        '
        'txt_PathFile
        '
        Me.txt_PathFile.Location = New System.Drawing.Point(95, 22)
        Me.txt_PathFile.Name = "txt_PathFile"
        Me.txt_PathFile.Size = New System.Drawing.Size(476, 20)
        Me.txt_PathFile.TabIndex = 29
        Me.txt_PathFile.Text = "Предварительно подготовленный пользователем Текстовый файл или MS Excel файл."
        Me.txt_PathFile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Выбрать файл:"
        '
        'ckb_DocSaveAs
        '
        Me.ckb_DocSaveAs.AutoSize = True
        Me.ckb_DocSaveAs.Location = New System.Drawing.Point(343, 473)
        Me.ckb_DocSaveAs.Name = "ckb_DocSaveAs"
        Me.ckb_DocSaveAs.Size = New System.Drawing.Size(180, 17)
        Me.ckb_DocSaveAs.TabIndex = 32
        Me.ckb_DocSaveAs.Text = "Сохранить под новым именем"
        Me.ckb_DocSaveAs.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ckb_TopMost
        '
        Me.ckb_TopMost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ckb_TopMost.AutoSize = True
        Me.ckb_TopMost.Location = New System.Drawing.Point(12, 473)
        Me.ckb_TopMost.Name = "ckb_TopMost"
        Me.ckb_TopMost.Size = New System.Drawing.Size(105, 17)
        Me.ckb_TopMost.TabIndex = 34
        Me.ckb_TopMost.Text = "Всегда наверху"
        Me.ckb_TopMost.UseVisualStyleBackColor = True
        '
        'lbl_Progress
        '
        Me.lbl_Progress.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Progress.Enabled = False
        Me.lbl_Progress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl_Progress.Location = New System.Drawing.Point(12, 504)
        Me.lbl_Progress.Name = "lbl_Progress"
        Me.lbl_Progress.Size = New System.Drawing.Size(658, 19)
        Me.lbl_Progress.TabIndex = 17
        Me.lbl_Progress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckb_EventToLog
        '
        Me.ckb_EventToLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ckb_EventToLog.AutoSize = True
        Me.ckb_EventToLog.Location = New System.Drawing.Point(132, 473)
        Me.ckb_EventToLog.Name = "ckb_EventToLog"
        Me.ckb_EventToLog.Size = New System.Drawing.Size(205, 17)
        Me.ckb_EventToLog.TabIndex = 35
        Me.ckb_EventToLog.Text = "Записывать изменения в лог-файл"
        Me.ckb_EventToLog.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 531)
        Me.Controls.Add(Me.ckb_DocSaveAs)
        Me.Controls.Add(Me.ckb_EventToLog)
        Me.Controls.Add(Me.lbl_Progress)
        Me.Controls.Add(Me.ckb_TopMost)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_Close)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(700, 570)
        Me.MinimumSize = New System.Drawing.Size(700, 570)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Find&Replace Addon For Microsoft Visio"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.num_StartPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_ReplaceCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opt_AllOpenDocuments As System.Windows.Forms.RadioButton
    Friend WithEvents opt_ActiveDocument As System.Windows.Forms.RadioButton
    Friend WithEvents opt_DocumentsFromFolder As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents opt_AllPages As System.Windows.Forms.RadioButton
    Friend WithEvents opt_ActivePage As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ckb_SubShapes As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_ReplaceAll As System.Windows.Forms.Button
    Friend WithEvents btn_FindAll As System.Windows.Forms.Button
    Friend WithEvents ckb_Singleline As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_Multiline As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_IgnoreCase As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_Substitute As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Pattern As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ckb_OnlySelect As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_BrouseFile As System.Windows.Forms.Button
    Friend WithEvents txt_PathFile As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn_BrouseVsd As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_Layers As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btn_ExecuteFromFile As System.Windows.Forms.Button
    Friend WithEvents ckb_CultureInvariant As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_ECMAScript As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_RightToLeft As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_IgnorePatternWhitespace As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_Compiled As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_ExplicitCapture As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_None As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_TopMost As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_PasteRegExp As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Progress As System.Windows.Forms.Label
    Friend WithEvents ckb_IncludingBackPages As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_IncludingSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Info As System.Windows.Forms.Label
    Friend WithEvents num_StartPosition As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_ReplaceCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_StartPosition As System.Windows.Forms.Label
    Friend WithEvents lbl_ReplaceCount As System.Windows.Forms.Label
    Friend WithEvents ckb_ReplaceAllFound As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_EventToLog As System.Windows.Forms.CheckBox
    Friend WithEvents ckb_DocSaveAs As System.Windows.Forms.CheckBox

End Class
