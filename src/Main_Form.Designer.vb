<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_Form))
        Me.btn_folder_scan = New System.Windows.Forms.Button()
        Me.tab_control = New System.Windows.Forms.TabControl()
        Me.tab_page1 = New System.Windows.Forms.TabPage()
        Me.btn_refresh_source = New System.Windows.Forms.Button()
        Me.btn_ocr_selected_file = New System.Windows.Forms.Button()
        Me.btn_process_selected_file = New System.Windows.Forms.Button()
        Me.cb_selected_language = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_preview = New System.Windows.Forms.Label()
        Me.pcx_preview = New System.Windows.Forms.PictureBox()
        Me.lst_source_files = New System.Windows.Forms.ListBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.tab_page2 = New System.Windows.Forms.TabPage()
        Me.cb_delete_transfered_files = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_change_word = New System.Windows.Forms.TextBox()
        Me.lbl_change_word = New System.Windows.Forms.Label()
        Me.btn_source_folder = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_without_space = New System.Windows.Forms.ComboBox()
        Me.lbl_remove_space = New System.Windows.Forms.Label()
        Me.lbl_target_config = New System.Windows.Forms.Label()
        Me.dg_file_types = New System.Windows.Forms.DataGridView()
        Me.dg_document_identifier = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dg_searched_string = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dg_target_folder = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.dg_prefix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cb_default_language = New System.Windows.Forms.ComboBox()
        Me.lbl_default_language = New System.Windows.Forms.Label()
        Me.btn_save_settings = New System.Windows.Forms.Button()
        Me.txt_source_folder = New System.Windows.Forms.TextBox()
        Me.lbl_source_folder = New System.Windows.Forms.Label()
        Me.pg_bar = New System.Windows.Forms.ProgressBar()
        Me.lbl_progress_bar = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.tab_control.SuspendLayout()
        Me.tab_page1.SuspendLayout()
        CType(Me.pcx_preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_page2.SuspendLayout()
        CType(Me.dg_file_types, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_folder_scan
        '
        Me.btn_folder_scan.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btn_folder_scan.Location = New System.Drawing.Point(287, 75)
        Me.btn_folder_scan.Name = "btn_folder_scan"
        Me.btn_folder_scan.Size = New System.Drawing.Size(140, 23)
        Me.btn_folder_scan.TabIndex = 1
        Me.btn_folder_scan.Text = "Zpracovat Všechny Soubory"
        Me.btn_folder_scan.UseVisualStyleBackColor = True
        '
        'tab_control
        '
        Me.tab_control.Controls.Add(Me.tab_page1)
        Me.tab_control.Controls.Add(Me.tab_page2)
        Me.tab_control.Location = New System.Drawing.Point(2, 2)
        Me.tab_control.Name = "tab_control"
        Me.tab_control.SelectedIndex = 0
        Me.tab_control.Size = New System.Drawing.Size(438, 412)
        Me.tab_control.TabIndex = 2
        '
        'tab_page1
        '
        Me.tab_page1.Controls.Add(Me.btn_refresh_source)
        Me.tab_page1.Controls.Add(Me.btn_ocr_selected_file)
        Me.tab_page1.Controls.Add(Me.btn_process_selected_file)
        Me.tab_page1.Controls.Add(Me.cb_selected_language)
        Me.tab_page1.Controls.Add(Me.Label1)
        Me.tab_page1.Controls.Add(Me.lbl_preview)
        Me.tab_page1.Controls.Add(Me.pcx_preview)
        Me.tab_page1.Controls.Add(Me.lst_source_files)
        Me.tab_page1.Controls.Add(Me.btn_folder_scan)
        Me.tab_page1.Controls.Add(Me.ShapeContainer1)
        Me.tab_page1.Location = New System.Drawing.Point(4, 22)
        Me.tab_page1.Name = "tab_page1"
        Me.tab_page1.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_page1.Size = New System.Drawing.Size(430, 386)
        Me.tab_page1.TabIndex = 0
        Me.tab_page1.Text = "Složka Souborů"
        Me.tab_page1.UseVisualStyleBackColor = True
        '
        'btn_refresh_source
        '
        Me.btn_refresh_source.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btn_refresh_source.Location = New System.Drawing.Point(287, 46)
        Me.btn_refresh_source.Name = "btn_refresh_source"
        Me.btn_refresh_source.Size = New System.Drawing.Size(140, 23)
        Me.btn_refresh_source.TabIndex = 10
        Me.btn_refresh_source.Text = "Aktualizovat Soubory"
        Me.btn_refresh_source.UseVisualStyleBackColor = True
        '
        'btn_ocr_selected_file
        '
        Me.btn_ocr_selected_file.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btn_ocr_selected_file.Location = New System.Drawing.Point(287, 133)
        Me.btn_ocr_selected_file.Name = "btn_ocr_selected_file"
        Me.btn_ocr_selected_file.Size = New System.Drawing.Size(140, 23)
        Me.btn_ocr_selected_file.TabIndex = 9
        Me.btn_ocr_selected_file.Text = "OCR Vybraného Souboru"
        Me.btn_ocr_selected_file.UseVisualStyleBackColor = True
        '
        'btn_process_selected_file
        '
        Me.btn_process_selected_file.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btn_process_selected_file.Location = New System.Drawing.Point(287, 104)
        Me.btn_process_selected_file.Name = "btn_process_selected_file"
        Me.btn_process_selected_file.Size = New System.Drawing.Size(140, 23)
        Me.btn_process_selected_file.TabIndex = 8
        Me.btn_process_selected_file.Text = "Zpracovat Vybraný Soubor"
        Me.btn_process_selected_file.UseVisualStyleBackColor = True
        '
        'cb_selected_language
        '
        Me.cb_selected_language.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_selected_language.FormattingEnabled = True
        Me.cb_selected_language.Location = New System.Drawing.Point(287, 19)
        Me.cb_selected_language.Name = "cb_selected_language"
        Me.cb_selected_language.Size = New System.Drawing.Size(140, 21)
        Me.cb_selected_language.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(284, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Jazyk Dokumentu:"
        '
        'lbl_preview
        '
        Me.lbl_preview.AutoSize = True
        Me.lbl_preview.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_preview.Location = New System.Drawing.Point(324, 210)
        Me.lbl_preview.Name = "lbl_preview"
        Me.lbl_preview.Size = New System.Drawing.Size(76, 23)
        Me.lbl_preview.TabIndex = 4
        Me.lbl_preview.Text = "Ukázka"
        '
        'pcx_preview
        '
        Me.pcx_preview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcx_preview.Location = New System.Drawing.Point(287, 236)
        Me.pcx_preview.Name = "pcx_preview"
        Me.pcx_preview.Size = New System.Drawing.Size(140, 144)
        Me.pcx_preview.TabIndex = 3
        Me.pcx_preview.TabStop = False
        '
        'lst_source_files
        '
        Me.lst_source_files.FormattingEnabled = True
        Me.lst_source_files.Location = New System.Drawing.Point(3, 0)
        Me.lst_source_files.Name = "lst_source_files"
        Me.lst_source_files.Size = New System.Drawing.Size(278, 381)
        Me.lst_source_files.TabIndex = 2
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(424, 380)
        Me.ShapeContainer1.TabIndex = 7
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 281
        Me.LineShape1.X2 = 424
        Me.LineShape1.Y1 = 168
        Me.LineShape1.Y2 = 168
        '
        'tab_page2
        '
        Me.tab_page2.Controls.Add(Me.cb_delete_transfered_files)
        Me.tab_page2.Controls.Add(Me.Label3)
        Me.tab_page2.Controls.Add(Me.txt_change_word)
        Me.tab_page2.Controls.Add(Me.lbl_change_word)
        Me.tab_page2.Controls.Add(Me.btn_source_folder)
        Me.tab_page2.Controls.Add(Me.Label2)
        Me.tab_page2.Controls.Add(Me.cb_without_space)
        Me.tab_page2.Controls.Add(Me.lbl_remove_space)
        Me.tab_page2.Controls.Add(Me.lbl_target_config)
        Me.tab_page2.Controls.Add(Me.dg_file_types)
        Me.tab_page2.Controls.Add(Me.cb_default_language)
        Me.tab_page2.Controls.Add(Me.lbl_default_language)
        Me.tab_page2.Controls.Add(Me.btn_save_settings)
        Me.tab_page2.Controls.Add(Me.txt_source_folder)
        Me.tab_page2.Controls.Add(Me.lbl_source_folder)
        Me.tab_page2.Location = New System.Drawing.Point(4, 22)
        Me.tab_page2.Name = "tab_page2"
        Me.tab_page2.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_page2.Size = New System.Drawing.Size(430, 386)
        Me.tab_page2.TabIndex = 1
        Me.tab_page2.Text = "Nastavení"
        Me.tab_page2.UseVisualStyleBackColor = True
        '
        'cb_delete_transfered_files
        '
        Me.cb_delete_transfered_files.AutoSize = True
        Me.cb_delete_transfered_files.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.cb_delete_transfered_files.Location = New System.Drawing.Point(206, 113)
        Me.cb_delete_transfered_files.Name = "cb_delete_transfered_files"
        Me.cb_delete_transfered_files.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cb_delete_transfered_files.Size = New System.Drawing.Size(221, 20)
        Me.cb_delete_transfered_files.TabIndex = 33
        Me.cb_delete_transfered_files.Text = "Odstranit přesunuté soubory"
        Me.cb_delete_transfered_files.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "(co zaco,)"
        '
        'txt_change_word
        '
        Me.txt_change_word.Location = New System.Drawing.Point(123, 87)
        Me.txt_change_word.Name = "txt_change_word"
        Me.txt_change_word.Size = New System.Drawing.Size(304, 20)
        Me.txt_change_word.TabIndex = 30
        '
        'lbl_change_word
        '
        Me.lbl_change_word.AutoSize = True
        Me.lbl_change_word.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_change_word.Location = New System.Drawing.Point(4, 87)
        Me.lbl_change_word.Name = "lbl_change_word"
        Me.lbl_change_word.Size = New System.Drawing.Size(113, 16)
        Me.lbl_change_word.TabIndex = 29
        Me.lbl_change_word.Text = "Nahradit Znaky"
        '
        'btn_source_folder
        '
        Me.btn_source_folder.Location = New System.Drawing.Point(373, 7)
        Me.btn_source_folder.Name = "btn_source_folder"
        Me.btn_source_folder.Size = New System.Drawing.Size(54, 23)
        Me.btn_source_folder.TabIndex = 28
        Me.btn_source_folder.Text = "Složky"
        Me.btn_source_folder.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 337)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(312, 49)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "[ENTER] - hodnota na dalším řádku" & Global.Microsoft.VisualBasic.vbCrLf & "[/]3 - číslo je variabilní h" & _
            "odnota - výsledek není na první pozici" & Global.Microsoft.VisualBasic.vbCrLf & "Příkazy mohou být kombinovány První Enter,pořadí," & _
            Global.Microsoft.VisualBasic.vbCrLf & "Podporované soubory: PDF,JPG,JPEG,PNG,TIFF"
        Me.Label2.UseCompatibleTextRendering = True
        '
        'cb_without_space
        '
        Me.cb_without_space.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_without_space.FormattingEnabled = True
        Me.cb_without_space.Items.AddRange(New Object() {"ANO", "NE"})
        Me.cb_without_space.Location = New System.Drawing.Point(362, 60)
        Me.cb_without_space.Name = "cb_without_space"
        Me.cb_without_space.Size = New System.Drawing.Size(65, 21)
        Me.cb_without_space.TabIndex = 26
        '
        'lbl_remove_space
        '
        Me.lbl_remove_space.AutoSize = True
        Me.lbl_remove_space.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_remove_space.Location = New System.Drawing.Point(3, 60)
        Me.lbl_remove_space.Name = "lbl_remove_space"
        Me.lbl_remove_space.Size = New System.Drawing.Size(117, 16)
        Me.lbl_remove_space.TabIndex = 25
        Me.lbl_remove_space.Text = "Vypustit Mezery"
        '
        'lbl_target_config
        '
        Me.lbl_target_config.AutoSize = True
        Me.lbl_target_config.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_target_config.Location = New System.Drawing.Point(3, 174)
        Me.lbl_target_config.Name = "lbl_target_config"
        Me.lbl_target_config.Size = New System.Drawing.Size(282, 16)
        Me.lbl_target_config.TabIndex = 24
        Me.lbl_target_config.Text = "Identifikace/řetězec/cílové složky/prefix"
        '
        'dg_file_types
        '
        Me.dg_file_types.AllowUserToResizeColumns = False
        Me.dg_file_types.AllowUserToResizeRows = False
        Me.dg_file_types.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dg_file_types.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dg_document_identifier, Me.dg_searched_string, Me.dg_target_folder, Me.dg_prefix})
        Me.dg_file_types.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dg_file_types.Location = New System.Drawing.Point(0, 193)
        Me.dg_file_types.Name = "dg_file_types"
        Me.dg_file_types.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dg_file_types.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg_file_types.Size = New System.Drawing.Size(430, 141)
        Me.dg_file_types.TabIndex = 23
        '
        'dg_document_identifier
        '
        Me.dg_document_identifier.HeaderText = "Dokument Identifikátor "
        Me.dg_document_identifier.Name = "dg_document_identifier"
        Me.dg_document_identifier.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dg_document_identifier.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dg_document_identifier.Width = 80
        '
        'dg_searched_string
        '
        Me.dg_searched_string.HeaderText = "Hledaný Řetězec"
        Me.dg_searched_string.Name = "dg_searched_string"
        Me.dg_searched_string.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dg_searched_string.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dg_target_folder
        '
        Me.dg_target_folder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.dg_target_folder.HeaderText = "Cílová Složka"
        Me.dg_target_folder.Name = "dg_target_folder"
        Me.dg_target_folder.ReadOnly = True
        Me.dg_target_folder.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dg_target_folder.Width = 120
        '
        'dg_prefix
        '
        Me.dg_prefix.HeaderText = "Prefix"
        Me.dg_prefix.Name = "dg_prefix"
        Me.dg_prefix.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dg_prefix.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dg_prefix.Width = 69
        '
        'cb_default_language
        '
        Me.cb_default_language.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_default_language.FormattingEnabled = True
        Me.cb_default_language.Location = New System.Drawing.Point(242, 33)
        Me.cb_default_language.Name = "cb_default_language"
        Me.cb_default_language.Size = New System.Drawing.Size(185, 21)
        Me.cb_default_language.TabIndex = 22
        '
        'lbl_default_language
        '
        Me.lbl_default_language.AutoSize = True
        Me.lbl_default_language.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_default_language.Location = New System.Drawing.Point(3, 33)
        Me.lbl_default_language.Name = "lbl_default_language"
        Me.lbl_default_language.Size = New System.Drawing.Size(106, 16)
        Me.lbl_default_language.TabIndex = 21
        Me.lbl_default_language.Text = "Výchozí Jazyk"
        '
        'btn_save_settings
        '
        Me.btn_save_settings.Location = New System.Drawing.Point(322, 351)
        Me.btn_save_settings.Name = "btn_save_settings"
        Me.btn_save_settings.Size = New System.Drawing.Size(102, 23)
        Me.btn_save_settings.TabIndex = 20
        Me.btn_save_settings.Text = "Uložit Nastavení"
        Me.btn_save_settings.UseVisualStyleBackColor = True
        '
        'txt_source_folder
        '
        Me.txt_source_folder.AcceptsReturn = True
        Me.txt_source_folder.AcceptsTab = True
        Me.txt_source_folder.Location = New System.Drawing.Point(123, 7)
        Me.txt_source_folder.Name = "txt_source_folder"
        Me.txt_source_folder.ReadOnly = True
        Me.txt_source_folder.Size = New System.Drawing.Size(243, 20)
        Me.txt_source_folder.TabIndex = 10
        Me.txt_source_folder.TabStop = False
        '
        'lbl_source_folder
        '
        Me.lbl_source_folder.AutoSize = True
        Me.lbl_source_folder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_source_folder.Location = New System.Drawing.Point(3, 10)
        Me.lbl_source_folder.Name = "lbl_source_folder"
        Me.lbl_source_folder.Size = New System.Drawing.Size(121, 16)
        Me.lbl_source_folder.TabIndex = 0
        Me.lbl_source_folder.Text = "Zdrojová Složka"
        '
        'pg_bar
        '
        Me.pg_bar.Location = New System.Drawing.Point(2, 414)
        Me.pg_bar.Name = "pg_bar"
        Me.pg_bar.Size = New System.Drawing.Size(387, 23)
        Me.pg_bar.TabIndex = 100
        '
        'lbl_progress_bar
        '
        Me.lbl_progress_bar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_progress_bar.BackColor = System.Drawing.Color.Transparent
        Me.lbl_progress_bar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_progress_bar.ForeColor = System.Drawing.Color.Green
        Me.lbl_progress_bar.Location = New System.Drawing.Point(395, 417)
        Me.lbl_progress_bar.Name = "lbl_progress_bar"
        Me.lbl_progress_bar.Size = New System.Drawing.Size(41, 20)
        Me.lbl_progress_bar.TabIndex = 110
        Me.lbl_progress_bar.Text = "%"
        Me.lbl_progress_bar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_progress_bar.UseCompatibleTextRendering = True
        '
        'Main_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 443)
        Me.Controls.Add(Me.lbl_progress_bar)
        Me.Controls.Add(Me.pg_bar)
        Me.Controls.Add(Me.tab_control)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Main_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OCR Scanner"
        Me.tab_control.ResumeLayout(False)
        Me.tab_page1.ResumeLayout(False)
        Me.tab_page1.PerformLayout()
        CType(Me.pcx_preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_page2.ResumeLayout(False)
        Me.tab_page2.PerformLayout()
        CType(Me.dg_file_types, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_folder_scan As System.Windows.Forms.Button
    Friend WithEvents tab_control As System.Windows.Forms.TabControl
    Friend WithEvents tab_page1 As System.Windows.Forms.TabPage
    Friend WithEvents tab_page2 As System.Windows.Forms.TabPage
    Friend WithEvents pg_bar As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl_progress_bar As System.Windows.Forms.Label
    Friend WithEvents lst_source_files As System.Windows.Forms.ListBox
    Friend WithEvents btn_save_settings As System.Windows.Forms.Button
    Friend WithEvents txt_source_folder As System.Windows.Forms.TextBox
    Friend WithEvents lbl_source_folder As System.Windows.Forms.Label
    Friend WithEvents lbl_preview As System.Windows.Forms.Label
    Friend WithEvents pcx_preview As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_selected_language As System.Windows.Forms.ComboBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents cb_default_language As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_default_language As System.Windows.Forms.Label
    Friend WithEvents lbl_target_config As System.Windows.Forms.Label
    Friend WithEvents dg_file_types As System.Windows.Forms.DataGridView
    Friend WithEvents btn_ocr_selected_file As System.Windows.Forms.Button
    Friend WithEvents btn_process_selected_file As System.Windows.Forms.Button
    Friend WithEvents cb_without_space As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_remove_space As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_source_folder As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents dg_document_identifier As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dg_searched_string As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dg_target_folder As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents dg_prefix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txt_change_word As System.Windows.Forms.TextBox
    Friend WithEvents lbl_change_word As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb_delete_transfered_files As System.Windows.Forms.CheckBox
    Friend WithEvents btn_refresh_source As System.Windows.Forms.Button

End Class
