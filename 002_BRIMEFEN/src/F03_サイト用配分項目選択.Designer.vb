Partial Class F03_サイト用配分項目選択
#Region "Windows フォーム デザイナーで生成されたコード "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F03_サイト用配分項目選択))
        Me.F03_Button_Close_サイト用 = New System.Windows.Forms.Button
        Me.F03_Text_Key_サイト用 = New System.Windows.Forms.TextBox
        Me.F03_List_EntryList_隠し = New System.Windows.Forms.ListBox
        Me.F03_List_EntryList_サイト用 = New System.Windows.Forms.ListBox
        Me.F03_Text_EntryText_サイト用 = New System.Windows.Forms.TextBox
        Me.F03_Button_Del_サイト用 = New System.Windows.Forms.Button
        Me.F03_Button_Update_サイト用 = New System.Windows.Forms.Button
        Me.F03_Button_OK_サイト用 = New System.Windows.Forms.Button
        Me.F03_Button_Cancel_サイト用 = New System.Windows.Forms.Button
        Me.F03_Frame_Input_サイト用 = New System.Windows.Forms.Panel
        Me.F03_List_Entry_隠し = New System.Windows.Forms.ListBox
        Me.F03_List_Entry_サイト用 = New System.Windows.Forms.ListBox
        Me.F03_Text_New_サイト用 = New System.Windows.Forms.TextBox
        Me.F03_Option_Entry_サイト用 = New System.Windows.Forms.RadioButton
        Me.F03_Option_New_サイト用 = New System.Windows.Forms.RadioButton
        Me.F03_Label_ETitle_サイト用 = New System.Windows.Forms.Label
        Me.F03_Label1_サイト用 = New System.Windows.Forms.Label
        Me.F03_Shape_KFrame_サイト用 = New System.Windows.Forms.Label
        Me.F03_Shape_NewFrame_サイト用 = New System.Windows.Forms.Label
        Me.F03_Label10_サイト用 = New System.Windows.Forms.Label
        Me.F03_Label9_サイト用 = New System.Windows.Forms.Label
        Me.F03_Shape_MFrame_サイト用 = New System.Windows.Forms.Label
        Me.F03_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F03_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.F03_Frame_Input_サイト用.SuspendLayout()
        Me.SuspendLayout()
        '
        'F03_Button_Close_サイト用
        '
        Me.F03_Button_Close_サイト用.AccessibleDescription = resources.GetString("F03_Button_Close_サイト用.AccessibleDescription")
        Me.F03_Button_Close_サイト用.AccessibleName = resources.GetString("F03_Button_Close_サイト用.AccessibleName")
        Me.F03_Button_Close_サイト用.Anchor = CType(resources.GetObject("F03_Button_Close_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Button_Close_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_Close_サイト用.BackgroundImage = CType(resources.GetObject("F03_Button_Close_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Button_Close_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_Close_サイト用.Dock = CType(resources.GetObject("F03_Button_Close_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Button_Close_サイト用.Enabled = CType(resources.GetObject("F03_Button_Close_サイト用.Enabled"), Boolean)
        Me.F03_Button_Close_サイト用.FlatStyle = CType(resources.GetObject("F03_Button_Close_サイト用.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.F03_Button_Close_サイト用.Font = CType(resources.GetObject("F03_Button_Close_サイト用.Font"), System.Drawing.Font)
        Me.F03_Button_Close_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Button_Close_サイト用, resources.GetString("F03_Button_Close_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Button_Close_サイト用, CType(resources.GetObject("F03_Button_Close_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Button_Close_サイト用, resources.GetString("F03_Button_Close_サイト用.HelpString"))
        Me.F03_Button_Close_サイト用.Image = CType(resources.GetObject("F03_Button_Close_サイト用.Image"), System.Drawing.Image)
        Me.F03_Button_Close_サイト用.ImageAlign = CType(resources.GetObject("F03_Button_Close_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Button_Close_サイト用.ImageIndex = CType(resources.GetObject("F03_Button_Close_サイト用.ImageIndex"), Integer)
        Me.F03_Button_Close_サイト用.ImeMode = CType(resources.GetObject("F03_Button_Close_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Button_Close_サイト用.Location = CType(resources.GetObject("F03_Button_Close_サイト用.Location"), System.Drawing.Point)
        Me.F03_Button_Close_サイト用.Name = "F03_Button_Close_サイト用"
        Me.F03_Button_Close_サイト用.RightToLeft = CType(resources.GetObject("F03_Button_Close_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Button_Close_サイト用, CType(resources.GetObject("F03_Button_Close_サイト用.ShowHelp"), Boolean))
        Me.F03_Button_Close_サイト用.Size = CType(resources.GetObject("F03_Button_Close_サイト用.Size"), System.Drawing.Size)
        Me.F03_Button_Close_サイト用.TabIndex = CType(resources.GetObject("F03_Button_Close_サイト用.TabIndex"), Integer)
        Me.F03_Button_Close_サイト用.Text = resources.GetString("F03_Button_Close_サイト用.Text")
        Me.F03_Button_Close_サイト用.TextAlign = CType(resources.GetObject("F03_Button_Close_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_Close_サイト用, resources.GetString("F03_Button_Close_サイト用.ToolTip"))
        Me.F03_Button_Close_サイト用.Visible = CType(resources.GetObject("F03_Button_Close_サイト用.Visible"), Boolean)
        '
        'F03_Text_Key_サイト用
        '
        Me.F03_Text_Key_サイト用.AcceptsReturn = True
        Me.F03_Text_Key_サイト用.AccessibleDescription = resources.GetString("F03_Text_Key_サイト用.AccessibleDescription")
        Me.F03_Text_Key_サイト用.AccessibleName = resources.GetString("F03_Text_Key_サイト用.AccessibleName")
        Me.F03_Text_Key_サイト用.Anchor = CType(resources.GetObject("F03_Text_Key_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Text_Key_サイト用.AutoSize = CType(resources.GetObject("F03_Text_Key_サイト用.AutoSize"), Boolean)
        Me.F03_Text_Key_サイト用.BackColor = System.Drawing.Color.Yellow
        Me.F03_Text_Key_サイト用.BackgroundImage = CType(resources.GetObject("F03_Text_Key_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Text_Key_サイト用.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Text_Key_サイト用.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F03_Text_Key_サイト用.Dock = CType(resources.GetObject("F03_Text_Key_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Text_Key_サイト用.Enabled = CType(resources.GetObject("F03_Text_Key_サイト用.Enabled"), Boolean)
        Me.F03_Text_Key_サイト用.Font = CType(resources.GetObject("F03_Text_Key_サイト用.Font"), System.Drawing.Font)
        Me.F03_Text_Key_サイト用.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Text_Key_サイト用, resources.GetString("F03_Text_Key_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Text_Key_サイト用, CType(resources.GetObject("F03_Text_Key_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Text_Key_サイト用, resources.GetString("F03_Text_Key_サイト用.HelpString"))
        Me.F03_Text_Key_サイト用.ImeMode = CType(resources.GetObject("F03_Text_Key_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Text_Key_サイト用.Location = CType(resources.GetObject("F03_Text_Key_サイト用.Location"), System.Drawing.Point)
        Me.F03_Text_Key_サイト用.MaxLength = CType(resources.GetObject("F03_Text_Key_サイト用.MaxLength"), Integer)
        Me.F03_Text_Key_サイト用.Multiline = CType(resources.GetObject("F03_Text_Key_サイト用.Multiline"), Boolean)
        Me.F03_Text_Key_サイト用.Name = "F03_Text_Key_サイト用"
        Me.F03_Text_Key_サイト用.PasswordChar = CType(resources.GetObject("F03_Text_Key_サイト用.PasswordChar"), Char)
        Me.F03_Text_Key_サイト用.RightToLeft = CType(resources.GetObject("F03_Text_Key_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_Text_Key_サイト用.ScrollBars = CType(resources.GetObject("F03_Text_Key_サイト用.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Text_Key_サイト用, CType(resources.GetObject("F03_Text_Key_サイト用.ShowHelp"), Boolean))
        Me.F03_Text_Key_サイト用.Size = CType(resources.GetObject("F03_Text_Key_サイト用.Size"), System.Drawing.Size)
        Me.F03_Text_Key_サイト用.TabIndex = CType(resources.GetObject("F03_Text_Key_サイト用.TabIndex"), Integer)
        Me.F03_Text_Key_サイト用.Text = resources.GetString("F03_Text_Key_サイト用.Text")
        Me.F03_Text_Key_サイト用.TextAlign = CType(resources.GetObject("F03_Text_Key_サイト用.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Text_Key_サイト用, resources.GetString("F03_Text_Key_サイト用.ToolTip"))
        Me.F03_Text_Key_サイト用.Visible = CType(resources.GetObject("F03_Text_Key_サイト用.Visible"), Boolean)
        Me.F03_Text_Key_サイト用.WordWrap = CType(resources.GetObject("F03_Text_Key_サイト用.WordWrap"), Boolean)
        '
        'F03_List_EntryList_隠し
        '
        Me.F03_List_EntryList_隠し.AccessibleDescription = resources.GetString("F03_List_EntryList_隠し.AccessibleDescription")
        Me.F03_List_EntryList_隠し.AccessibleName = resources.GetString("F03_List_EntryList_隠し.AccessibleName")
        Me.F03_List_EntryList_隠し.Anchor = CType(resources.GetObject("F03_List_EntryList_隠し.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_List_EntryList_隠し.BackColor = System.Drawing.Color.Yellow
        Me.F03_List_EntryList_隠し.BackgroundImage = CType(resources.GetObject("F03_List_EntryList_隠し.BackgroundImage"), System.Drawing.Image)
        Me.F03_List_EntryList_隠し.ColumnWidth = CType(resources.GetObject("F03_List_EntryList_隠し.ColumnWidth"), Integer)
        Me.F03_List_EntryList_隠し.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_List_EntryList_隠し.Dock = CType(resources.GetObject("F03_List_EntryList_隠し.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_List_EntryList_隠し.Enabled = CType(resources.GetObject("F03_List_EntryList_隠し.Enabled"), Boolean)
        Me.F03_List_EntryList_隠し.Font = CType(resources.GetObject("F03_List_EntryList_隠し.Font"), System.Drawing.Font)
        Me.F03_List_EntryList_隠し.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_List_EntryList_隠し, resources.GetString("F03_List_EntryList_隠し.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_List_EntryList_隠し, CType(resources.GetObject("F03_List_EntryList_隠し.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_List_EntryList_隠し, resources.GetString("F03_List_EntryList_隠し.HelpString"))
        Me.F03_List_EntryList_隠し.HorizontalExtent = CType(resources.GetObject("F03_List_EntryList_隠し.HorizontalExtent"), Integer)
        Me.F03_List_EntryList_隠し.HorizontalScrollbar = CType(resources.GetObject("F03_List_EntryList_隠し.HorizontalScrollbar"), Boolean)
        Me.F03_List_EntryList_隠し.ImeMode = CType(resources.GetObject("F03_List_EntryList_隠し.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_List_EntryList_隠し.IntegralHeight = CType(resources.GetObject("F03_List_EntryList_隠し.IntegralHeight"), Boolean)
        Me.F03_List_EntryList_隠し.ItemHeight = CType(resources.GetObject("F03_List_EntryList_隠し.ItemHeight"), Integer)
        Me.F03_List_EntryList_隠し.Location = CType(resources.GetObject("F03_List_EntryList_隠し.Location"), System.Drawing.Point)
        Me.F03_List_EntryList_隠し.Name = "F03_List_EntryList_隠し"
        Me.F03_List_EntryList_隠し.RightToLeft = CType(resources.GetObject("F03_List_EntryList_隠し.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_List_EntryList_隠し.ScrollAlwaysVisible = CType(resources.GetObject("F03_List_EntryList_隠し.ScrollAlwaysVisible"), Boolean)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_List_EntryList_隠し, CType(resources.GetObject("F03_List_EntryList_隠し.ShowHelp"), Boolean))
        Me.F03_List_EntryList_隠し.Size = CType(resources.GetObject("F03_List_EntryList_隠し.Size"), System.Drawing.Size)
        Me.F03_List_EntryList_隠し.TabIndex = CType(resources.GetObject("F03_List_EntryList_隠し.TabIndex"), Integer)
        Me.F03_ToolTip.SetToolTip(Me.F03_List_EntryList_隠し, resources.GetString("F03_List_EntryList_隠し.ToolTip"))
        Me.F03_List_EntryList_隠し.Visible = CType(resources.GetObject("F03_List_EntryList_隠し.Visible"), Boolean)
        '
        'F03_List_EntryList_サイト用
        '
        Me.F03_List_EntryList_サイト用.AccessibleDescription = resources.GetString("F03_List_EntryList_サイト用.AccessibleDescription")
        Me.F03_List_EntryList_サイト用.AccessibleName = resources.GetString("F03_List_EntryList_サイト用.AccessibleName")
        Me.F03_List_EntryList_サイト用.Anchor = CType(resources.GetObject("F03_List_EntryList_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_List_EntryList_サイト用.BackColor = System.Drawing.SystemColors.Window
        Me.F03_List_EntryList_サイト用.BackgroundImage = CType(resources.GetObject("F03_List_EntryList_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_List_EntryList_サイト用.ColumnWidth = CType(resources.GetObject("F03_List_EntryList_サイト用.ColumnWidth"), Integer)
        Me.F03_List_EntryList_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_List_EntryList_サイト用.Dock = CType(resources.GetObject("F03_List_EntryList_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_List_EntryList_サイト用.Enabled = CType(resources.GetObject("F03_List_EntryList_サイト用.Enabled"), Boolean)
        Me.F03_List_EntryList_サイト用.Font = CType(resources.GetObject("F03_List_EntryList_サイト用.Font"), System.Drawing.Font)
        Me.F03_List_EntryList_サイト用.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_List_EntryList_サイト用, resources.GetString("F03_List_EntryList_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_List_EntryList_サイト用, CType(resources.GetObject("F03_List_EntryList_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_List_EntryList_サイト用, resources.GetString("F03_List_EntryList_サイト用.HelpString"))
        Me.F03_List_EntryList_サイト用.HorizontalExtent = CType(resources.GetObject("F03_List_EntryList_サイト用.HorizontalExtent"), Integer)
        Me.F03_List_EntryList_サイト用.HorizontalScrollbar = CType(resources.GetObject("F03_List_EntryList_サイト用.HorizontalScrollbar"), Boolean)
        Me.F03_List_EntryList_サイト用.ImeMode = CType(resources.GetObject("F03_List_EntryList_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_List_EntryList_サイト用.IntegralHeight = CType(resources.GetObject("F03_List_EntryList_サイト用.IntegralHeight"), Boolean)
        Me.F03_List_EntryList_サイト用.ItemHeight = CType(resources.GetObject("F03_List_EntryList_サイト用.ItemHeight"), Integer)
        Me.F03_List_EntryList_サイト用.Location = CType(resources.GetObject("F03_List_EntryList_サイト用.Location"), System.Drawing.Point)
        Me.F03_List_EntryList_サイト用.Name = "F03_List_EntryList_サイト用"
        Me.F03_List_EntryList_サイト用.RightToLeft = CType(resources.GetObject("F03_List_EntryList_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_List_EntryList_サイト用.ScrollAlwaysVisible = CType(resources.GetObject("F03_List_EntryList_サイト用.ScrollAlwaysVisible"), Boolean)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_List_EntryList_サイト用, CType(resources.GetObject("F03_List_EntryList_サイト用.ShowHelp"), Boolean))
        Me.F03_List_EntryList_サイト用.Size = CType(resources.GetObject("F03_List_EntryList_サイト用.Size"), System.Drawing.Size)
        Me.F03_List_EntryList_サイト用.TabIndex = CType(resources.GetObject("F03_List_EntryList_サイト用.TabIndex"), Integer)
        Me.F03_ToolTip.SetToolTip(Me.F03_List_EntryList_サイト用, resources.GetString("F03_List_EntryList_サイト用.ToolTip"))
        Me.F03_List_EntryList_サイト用.Visible = CType(resources.GetObject("F03_List_EntryList_サイト用.Visible"), Boolean)
        '
        'F03_Text_EntryText_サイト用
        '
        Me.F03_Text_EntryText_サイト用.AcceptsReturn = True
        Me.F03_Text_EntryText_サイト用.AccessibleDescription = resources.GetString("F03_Text_EntryText_サイト用.AccessibleDescription")
        Me.F03_Text_EntryText_サイト用.AccessibleName = resources.GetString("F03_Text_EntryText_サイト用.AccessibleName")
        Me.F03_Text_EntryText_サイト用.Anchor = CType(resources.GetObject("F03_Text_EntryText_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Text_EntryText_サイト用.AutoSize = CType(resources.GetObject("F03_Text_EntryText_サイト用.AutoSize"), Boolean)
        Me.F03_Text_EntryText_サイト用.BackColor = System.Drawing.SystemColors.Window
        Me.F03_Text_EntryText_サイト用.BackgroundImage = CType(resources.GetObject("F03_Text_EntryText_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Text_EntryText_サイト用.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F03_Text_EntryText_サイト用.Dock = CType(resources.GetObject("F03_Text_EntryText_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Text_EntryText_サイト用.Enabled = CType(resources.GetObject("F03_Text_EntryText_サイト用.Enabled"), Boolean)
        Me.F03_Text_EntryText_サイト用.Font = CType(resources.GetObject("F03_Text_EntryText_サイト用.Font"), System.Drawing.Font)
        Me.F03_Text_EntryText_サイト用.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Text_EntryText_サイト用, resources.GetString("F03_Text_EntryText_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Text_EntryText_サイト用, CType(resources.GetObject("F03_Text_EntryText_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Text_EntryText_サイト用, resources.GetString("F03_Text_EntryText_サイト用.HelpString"))
        Me.F03_Text_EntryText_サイト用.ImeMode = CType(resources.GetObject("F03_Text_EntryText_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Text_EntryText_サイト用.Location = CType(resources.GetObject("F03_Text_EntryText_サイト用.Location"), System.Drawing.Point)
        Me.F03_Text_EntryText_サイト用.MaxLength = CType(resources.GetObject("F03_Text_EntryText_サイト用.MaxLength"), Integer)
        Me.F03_Text_EntryText_サイト用.Multiline = CType(resources.GetObject("F03_Text_EntryText_サイト用.Multiline"), Boolean)
        Me.F03_Text_EntryText_サイト用.Name = "F03_Text_EntryText_サイト用"
        Me.F03_Text_EntryText_サイト用.PasswordChar = CType(resources.GetObject("F03_Text_EntryText_サイト用.PasswordChar"), Char)
        Me.F03_Text_EntryText_サイト用.RightToLeft = CType(resources.GetObject("F03_Text_EntryText_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_Text_EntryText_サイト用.ScrollBars = CType(resources.GetObject("F03_Text_EntryText_サイト用.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Text_EntryText_サイト用, CType(resources.GetObject("F03_Text_EntryText_サイト用.ShowHelp"), Boolean))
        Me.F03_Text_EntryText_サイト用.Size = CType(resources.GetObject("F03_Text_EntryText_サイト用.Size"), System.Drawing.Size)
        Me.F03_Text_EntryText_サイト用.TabIndex = CType(resources.GetObject("F03_Text_EntryText_サイト用.TabIndex"), Integer)
        Me.F03_Text_EntryText_サイト用.Text = resources.GetString("F03_Text_EntryText_サイト用.Text")
        Me.F03_Text_EntryText_サイト用.TextAlign = CType(resources.GetObject("F03_Text_EntryText_サイト用.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Text_EntryText_サイト用, resources.GetString("F03_Text_EntryText_サイト用.ToolTip"))
        Me.F03_Text_EntryText_サイト用.Visible = CType(resources.GetObject("F03_Text_EntryText_サイト用.Visible"), Boolean)
        Me.F03_Text_EntryText_サイト用.WordWrap = CType(resources.GetObject("F03_Text_EntryText_サイト用.WordWrap"), Boolean)
        '
        'F03_Button_Del_サイト用
        '
        Me.F03_Button_Del_サイト用.AccessibleDescription = resources.GetString("F03_Button_Del_サイト用.AccessibleDescription")
        Me.F03_Button_Del_サイト用.AccessibleName = resources.GetString("F03_Button_Del_サイト用.AccessibleName")
        Me.F03_Button_Del_サイト用.Anchor = CType(resources.GetObject("F03_Button_Del_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Button_Del_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_Del_サイト用.BackgroundImage = CType(resources.GetObject("F03_Button_Del_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Button_Del_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_Del_サイト用.Dock = CType(resources.GetObject("F03_Button_Del_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Button_Del_サイト用.Enabled = CType(resources.GetObject("F03_Button_Del_サイト用.Enabled"), Boolean)
        Me.F03_Button_Del_サイト用.FlatStyle = CType(resources.GetObject("F03_Button_Del_サイト用.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.F03_Button_Del_サイト用.Font = CType(resources.GetObject("F03_Button_Del_サイト用.Font"), System.Drawing.Font)
        Me.F03_Button_Del_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Button_Del_サイト用, resources.GetString("F03_Button_Del_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Button_Del_サイト用, CType(resources.GetObject("F03_Button_Del_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Button_Del_サイト用, resources.GetString("F03_Button_Del_サイト用.HelpString"))
        Me.F03_Button_Del_サイト用.Image = CType(resources.GetObject("F03_Button_Del_サイト用.Image"), System.Drawing.Image)
        Me.F03_Button_Del_サイト用.ImageAlign = CType(resources.GetObject("F03_Button_Del_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Button_Del_サイト用.ImageIndex = CType(resources.GetObject("F03_Button_Del_サイト用.ImageIndex"), Integer)
        Me.F03_Button_Del_サイト用.ImeMode = CType(resources.GetObject("F03_Button_Del_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Button_Del_サイト用.Location = CType(resources.GetObject("F03_Button_Del_サイト用.Location"), System.Drawing.Point)
        Me.F03_Button_Del_サイト用.Name = "F03_Button_Del_サイト用"
        Me.F03_Button_Del_サイト用.RightToLeft = CType(resources.GetObject("F03_Button_Del_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Button_Del_サイト用, CType(resources.GetObject("F03_Button_Del_サイト用.ShowHelp"), Boolean))
        Me.F03_Button_Del_サイト用.Size = CType(resources.GetObject("F03_Button_Del_サイト用.Size"), System.Drawing.Size)
        Me.F03_Button_Del_サイト用.TabIndex = CType(resources.GetObject("F03_Button_Del_サイト用.TabIndex"), Integer)
        Me.F03_Button_Del_サイト用.Text = resources.GetString("F03_Button_Del_サイト用.Text")
        Me.F03_Button_Del_サイト用.TextAlign = CType(resources.GetObject("F03_Button_Del_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_Del_サイト用, resources.GetString("F03_Button_Del_サイト用.ToolTip"))
        Me.F03_Button_Del_サイト用.Visible = CType(resources.GetObject("F03_Button_Del_サイト用.Visible"), Boolean)
        '
        'F03_Button_Update_サイト用
        '
        Me.F03_Button_Update_サイト用.AccessibleDescription = resources.GetString("F03_Button_Update_サイト用.AccessibleDescription")
        Me.F03_Button_Update_サイト用.AccessibleName = resources.GetString("F03_Button_Update_サイト用.AccessibleName")
        Me.F03_Button_Update_サイト用.Anchor = CType(resources.GetObject("F03_Button_Update_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Button_Update_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_Update_サイト用.BackgroundImage = CType(resources.GetObject("F03_Button_Update_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Button_Update_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_Update_サイト用.Dock = CType(resources.GetObject("F03_Button_Update_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Button_Update_サイト用.Enabled = CType(resources.GetObject("F03_Button_Update_サイト用.Enabled"), Boolean)
        Me.F03_Button_Update_サイト用.FlatStyle = CType(resources.GetObject("F03_Button_Update_サイト用.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.F03_Button_Update_サイト用.Font = CType(resources.GetObject("F03_Button_Update_サイト用.Font"), System.Drawing.Font)
        Me.F03_Button_Update_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Button_Update_サイト用, resources.GetString("F03_Button_Update_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Button_Update_サイト用, CType(resources.GetObject("F03_Button_Update_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Button_Update_サイト用, resources.GetString("F03_Button_Update_サイト用.HelpString"))
        Me.F03_Button_Update_サイト用.Image = CType(resources.GetObject("F03_Button_Update_サイト用.Image"), System.Drawing.Image)
        Me.F03_Button_Update_サイト用.ImageAlign = CType(resources.GetObject("F03_Button_Update_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Button_Update_サイト用.ImageIndex = CType(resources.GetObject("F03_Button_Update_サイト用.ImageIndex"), Integer)
        Me.F03_Button_Update_サイト用.ImeMode = CType(resources.GetObject("F03_Button_Update_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Button_Update_サイト用.Location = CType(resources.GetObject("F03_Button_Update_サイト用.Location"), System.Drawing.Point)
        Me.F03_Button_Update_サイト用.Name = "F03_Button_Update_サイト用"
        Me.F03_Button_Update_サイト用.RightToLeft = CType(resources.GetObject("F03_Button_Update_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Button_Update_サイト用, CType(resources.GetObject("F03_Button_Update_サイト用.ShowHelp"), Boolean))
        Me.F03_Button_Update_サイト用.Size = CType(resources.GetObject("F03_Button_Update_サイト用.Size"), System.Drawing.Size)
        Me.F03_Button_Update_サイト用.TabIndex = CType(resources.GetObject("F03_Button_Update_サイト用.TabIndex"), Integer)
        Me.F03_Button_Update_サイト用.Text = resources.GetString("F03_Button_Update_サイト用.Text")
        Me.F03_Button_Update_サイト用.TextAlign = CType(resources.GetObject("F03_Button_Update_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_Update_サイト用, resources.GetString("F03_Button_Update_サイト用.ToolTip"))
        Me.F03_Button_Update_サイト用.Visible = CType(resources.GetObject("F03_Button_Update_サイト用.Visible"), Boolean)
        '
        'F03_Button_OK_サイト用
        '
        Me.F03_Button_OK_サイト用.AccessibleDescription = resources.GetString("F03_Button_OK_サイト用.AccessibleDescription")
        Me.F03_Button_OK_サイト用.AccessibleName = resources.GetString("F03_Button_OK_サイト用.AccessibleName")
        Me.F03_Button_OK_サイト用.Anchor = CType(resources.GetObject("F03_Button_OK_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Button_OK_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_OK_サイト用.BackgroundImage = CType(resources.GetObject("F03_Button_OK_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Button_OK_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_OK_サイト用.Dock = CType(resources.GetObject("F03_Button_OK_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Button_OK_サイト用.Enabled = CType(resources.GetObject("F03_Button_OK_サイト用.Enabled"), Boolean)
        Me.F03_Button_OK_サイト用.FlatStyle = CType(resources.GetObject("F03_Button_OK_サイト用.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.F03_Button_OK_サイト用.Font = CType(resources.GetObject("F03_Button_OK_サイト用.Font"), System.Drawing.Font)
        Me.F03_Button_OK_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Button_OK_サイト用, resources.GetString("F03_Button_OK_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Button_OK_サイト用, CType(resources.GetObject("F03_Button_OK_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Button_OK_サイト用, resources.GetString("F03_Button_OK_サイト用.HelpString"))
        Me.F03_Button_OK_サイト用.Image = CType(resources.GetObject("F03_Button_OK_サイト用.Image"), System.Drawing.Image)
        Me.F03_Button_OK_サイト用.ImageAlign = CType(resources.GetObject("F03_Button_OK_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Button_OK_サイト用.ImageIndex = CType(resources.GetObject("F03_Button_OK_サイト用.ImageIndex"), Integer)
        Me.F03_Button_OK_サイト用.ImeMode = CType(resources.GetObject("F03_Button_OK_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Button_OK_サイト用.Location = CType(resources.GetObject("F03_Button_OK_サイト用.Location"), System.Drawing.Point)
        Me.F03_Button_OK_サイト用.Name = "F03_Button_OK_サイト用"
        Me.F03_Button_OK_サイト用.RightToLeft = CType(resources.GetObject("F03_Button_OK_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Button_OK_サイト用, CType(resources.GetObject("F03_Button_OK_サイト用.ShowHelp"), Boolean))
        Me.F03_Button_OK_サイト用.Size = CType(resources.GetObject("F03_Button_OK_サイト用.Size"), System.Drawing.Size)
        Me.F03_Button_OK_サイト用.TabIndex = CType(resources.GetObject("F03_Button_OK_サイト用.TabIndex"), Integer)
        Me.F03_Button_OK_サイト用.Text = resources.GetString("F03_Button_OK_サイト用.Text")
        Me.F03_Button_OK_サイト用.TextAlign = CType(resources.GetObject("F03_Button_OK_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_OK_サイト用, resources.GetString("F03_Button_OK_サイト用.ToolTip"))
        Me.F03_Button_OK_サイト用.Visible = CType(resources.GetObject("F03_Button_OK_サイト用.Visible"), Boolean)
        '
        'F03_Button_Cancel_サイト用
        '
        Me.F03_Button_Cancel_サイト用.AccessibleDescription = resources.GetString("F03_Button_Cancel_サイト用.AccessibleDescription")
        Me.F03_Button_Cancel_サイト用.AccessibleName = resources.GetString("F03_Button_Cancel_サイト用.AccessibleName")
        Me.F03_Button_Cancel_サイト用.Anchor = CType(resources.GetObject("F03_Button_Cancel_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Button_Cancel_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Button_Cancel_サイト用.BackgroundImage = CType(resources.GetObject("F03_Button_Cancel_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Button_Cancel_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Button_Cancel_サイト用.Dock = CType(resources.GetObject("F03_Button_Cancel_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Button_Cancel_サイト用.Enabled = CType(resources.GetObject("F03_Button_Cancel_サイト用.Enabled"), Boolean)
        Me.F03_Button_Cancel_サイト用.FlatStyle = CType(resources.GetObject("F03_Button_Cancel_サイト用.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.F03_Button_Cancel_サイト用.Font = CType(resources.GetObject("F03_Button_Cancel_サイト用.Font"), System.Drawing.Font)
        Me.F03_Button_Cancel_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Button_Cancel_サイト用, resources.GetString("F03_Button_Cancel_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Button_Cancel_サイト用, CType(resources.GetObject("F03_Button_Cancel_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Button_Cancel_サイト用, resources.GetString("F03_Button_Cancel_サイト用.HelpString"))
        Me.F03_Button_Cancel_サイト用.Image = CType(resources.GetObject("F03_Button_Cancel_サイト用.Image"), System.Drawing.Image)
        Me.F03_Button_Cancel_サイト用.ImageAlign = CType(resources.GetObject("F03_Button_Cancel_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Button_Cancel_サイト用.ImageIndex = CType(resources.GetObject("F03_Button_Cancel_サイト用.ImageIndex"), Integer)
        Me.F03_Button_Cancel_サイト用.ImeMode = CType(resources.GetObject("F03_Button_Cancel_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Button_Cancel_サイト用.Location = CType(resources.GetObject("F03_Button_Cancel_サイト用.Location"), System.Drawing.Point)
        Me.F03_Button_Cancel_サイト用.Name = "F03_Button_Cancel_サイト用"
        Me.F03_Button_Cancel_サイト用.RightToLeft = CType(resources.GetObject("F03_Button_Cancel_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Button_Cancel_サイト用, CType(resources.GetObject("F03_Button_Cancel_サイト用.ShowHelp"), Boolean))
        Me.F03_Button_Cancel_サイト用.Size = CType(resources.GetObject("F03_Button_Cancel_サイト用.Size"), System.Drawing.Size)
        Me.F03_Button_Cancel_サイト用.TabIndex = CType(resources.GetObject("F03_Button_Cancel_サイト用.TabIndex"), Integer)
        Me.F03_Button_Cancel_サイト用.Text = resources.GetString("F03_Button_Cancel_サイト用.Text")
        Me.F03_Button_Cancel_サイト用.TextAlign = CType(resources.GetObject("F03_Button_Cancel_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Button_Cancel_サイト用, resources.GetString("F03_Button_Cancel_サイト用.ToolTip"))
        Me.F03_Button_Cancel_サイト用.Visible = CType(resources.GetObject("F03_Button_Cancel_サイト用.Visible"), Boolean)
        '
        'F03_Frame_Input_サイト用
        '
        Me.F03_Frame_Input_サイト用.AccessibleDescription = resources.GetString("F03_Frame_Input_サイト用.AccessibleDescription")
        Me.F03_Frame_Input_サイト用.AccessibleName = resources.GetString("F03_Frame_Input_サイト用.AccessibleName")
        Me.F03_Frame_Input_サイト用.Anchor = CType(resources.GetObject("F03_Frame_Input_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Frame_Input_サイト用.AutoScroll = CType(resources.GetObject("F03_Frame_Input_サイト用.AutoScroll"), Boolean)
        Me.F03_Frame_Input_サイト用.AutoScrollMargin = CType(resources.GetObject("F03_Frame_Input_サイト用.AutoScrollMargin"), System.Drawing.Size)
        Me.F03_Frame_Input_サイト用.AutoScrollMinSize = CType(resources.GetObject("F03_Frame_Input_サイト用.AutoScrollMinSize"), System.Drawing.Size)
        Me.F03_Frame_Input_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Frame_Input_サイト用.BackgroundImage = CType(resources.GetObject("F03_Frame_Input_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Frame_Input_サイト用.Controls.Add(Me.F03_List_Entry_隠し)
        Me.F03_Frame_Input_サイト用.Controls.Add(Me.F03_List_Entry_サイト用)
        Me.F03_Frame_Input_サイト用.Controls.Add(Me.F03_Text_New_サイト用)
        Me.F03_Frame_Input_サイト用.Controls.Add(Me.F03_Option_Entry_サイト用)
        Me.F03_Frame_Input_サイト用.Controls.Add(Me.F03_Option_New_サイト用)
        Me.F03_Frame_Input_サイト用.Controls.Add(Me.F03_Label_ETitle_サイト用)
        Me.F03_Frame_Input_サイト用.Controls.Add(Me.F03_Label1_サイト用)
        Me.F03_Frame_Input_サイト用.Controls.Add(Me.F03_Shape_KFrame_サイト用)
        Me.F03_Frame_Input_サイト用.Controls.Add(Me.F03_Shape_NewFrame_サイト用)
        Me.F03_Frame_Input_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Frame_Input_サイト用.Dock = CType(resources.GetObject("F03_Frame_Input_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Frame_Input_サイト用.Enabled = CType(resources.GetObject("F03_Frame_Input_サイト用.Enabled"), Boolean)
        Me.F03_Frame_Input_サイト用.Font = CType(resources.GetObject("F03_Frame_Input_サイト用.Font"), System.Drawing.Font)
        Me.F03_Frame_Input_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Frame_Input_サイト用, resources.GetString("F03_Frame_Input_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Frame_Input_サイト用, CType(resources.GetObject("F03_Frame_Input_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Frame_Input_サイト用, resources.GetString("F03_Frame_Input_サイト用.HelpString"))
        Me.F03_Frame_Input_サイト用.ImeMode = CType(resources.GetObject("F03_Frame_Input_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Frame_Input_サイト用.Location = CType(resources.GetObject("F03_Frame_Input_サイト用.Location"), System.Drawing.Point)
        Me.F03_Frame_Input_サイト用.Name = "F03_Frame_Input_サイト用"
        Me.F03_Frame_Input_サイト用.RightToLeft = CType(resources.GetObject("F03_Frame_Input_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Frame_Input_サイト用, CType(resources.GetObject("F03_Frame_Input_サイト用.ShowHelp"), Boolean))
        Me.F03_Frame_Input_サイト用.Size = CType(resources.GetObject("F03_Frame_Input_サイト用.Size"), System.Drawing.Size)
        Me.F03_Frame_Input_サイト用.TabIndex = CType(resources.GetObject("F03_Frame_Input_サイト用.TabIndex"), Integer)
        Me.F03_Frame_Input_サイト用.Text = resources.GetString("F03_Frame_Input_サイト用.Text")
        Me.F03_ToolTip.SetToolTip(Me.F03_Frame_Input_サイト用, resources.GetString("F03_Frame_Input_サイト用.ToolTip"))
        Me.F03_Frame_Input_サイト用.Visible = CType(resources.GetObject("F03_Frame_Input_サイト用.Visible"), Boolean)
        '
        'F03_List_Entry_隠し
        '
        Me.F03_List_Entry_隠し.AccessibleDescription = resources.GetString("F03_List_Entry_隠し.AccessibleDescription")
        Me.F03_List_Entry_隠し.AccessibleName = resources.GetString("F03_List_Entry_隠し.AccessibleName")
        Me.F03_List_Entry_隠し.Anchor = CType(resources.GetObject("F03_List_Entry_隠し.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_List_Entry_隠し.BackColor = System.Drawing.Color.Yellow
        Me.F03_List_Entry_隠し.BackgroundImage = CType(resources.GetObject("F03_List_Entry_隠し.BackgroundImage"), System.Drawing.Image)
        Me.F03_List_Entry_隠し.ColumnWidth = CType(resources.GetObject("F03_List_Entry_隠し.ColumnWidth"), Integer)
        Me.F03_List_Entry_隠し.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_List_Entry_隠し.Dock = CType(resources.GetObject("F03_List_Entry_隠し.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_List_Entry_隠し.Enabled = CType(resources.GetObject("F03_List_Entry_隠し.Enabled"), Boolean)
        Me.F03_List_Entry_隠し.Font = CType(resources.GetObject("F03_List_Entry_隠し.Font"), System.Drawing.Font)
        Me.F03_List_Entry_隠し.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_List_Entry_隠し, resources.GetString("F03_List_Entry_隠し.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_List_Entry_隠し, CType(resources.GetObject("F03_List_Entry_隠し.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_List_Entry_隠し, resources.GetString("F03_List_Entry_隠し.HelpString"))
        Me.F03_List_Entry_隠し.HorizontalExtent = CType(resources.GetObject("F03_List_Entry_隠し.HorizontalExtent"), Integer)
        Me.F03_List_Entry_隠し.HorizontalScrollbar = CType(resources.GetObject("F03_List_Entry_隠し.HorizontalScrollbar"), Boolean)
        Me.F03_List_Entry_隠し.ImeMode = CType(resources.GetObject("F03_List_Entry_隠し.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_List_Entry_隠し.IntegralHeight = CType(resources.GetObject("F03_List_Entry_隠し.IntegralHeight"), Boolean)
        Me.F03_List_Entry_隠し.ItemHeight = CType(resources.GetObject("F03_List_Entry_隠し.ItemHeight"), Integer)
        Me.F03_List_Entry_隠し.Location = CType(resources.GetObject("F03_List_Entry_隠し.Location"), System.Drawing.Point)
        Me.F03_List_Entry_隠し.Name = "F03_List_Entry_隠し"
        Me.F03_List_Entry_隠し.RightToLeft = CType(resources.GetObject("F03_List_Entry_隠し.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_List_Entry_隠し.ScrollAlwaysVisible = CType(resources.GetObject("F03_List_Entry_隠し.ScrollAlwaysVisible"), Boolean)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_List_Entry_隠し, CType(resources.GetObject("F03_List_Entry_隠し.ShowHelp"), Boolean))
        Me.F03_List_Entry_隠し.Size = CType(resources.GetObject("F03_List_Entry_隠し.Size"), System.Drawing.Size)
        Me.F03_List_Entry_隠し.TabIndex = CType(resources.GetObject("F03_List_Entry_隠し.TabIndex"), Integer)
        Me.F03_ToolTip.SetToolTip(Me.F03_List_Entry_隠し, resources.GetString("F03_List_Entry_隠し.ToolTip"))
        Me.F03_List_Entry_隠し.Visible = CType(resources.GetObject("F03_List_Entry_隠し.Visible"), Boolean)
        '
        'F03_List_Entry_サイト用
        '
        Me.F03_List_Entry_サイト用.AccessibleDescription = resources.GetString("F03_List_Entry_サイト用.AccessibleDescription")
        Me.F03_List_Entry_サイト用.AccessibleName = resources.GetString("F03_List_Entry_サイト用.AccessibleName")
        Me.F03_List_Entry_サイト用.Anchor = CType(resources.GetObject("F03_List_Entry_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_List_Entry_サイト用.BackColor = System.Drawing.SystemColors.Window
        Me.F03_List_Entry_サイト用.BackgroundImage = CType(resources.GetObject("F03_List_Entry_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_List_Entry_サイト用.ColumnWidth = CType(resources.GetObject("F03_List_Entry_サイト用.ColumnWidth"), Integer)
        Me.F03_List_Entry_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_List_Entry_サイト用.Dock = CType(resources.GetObject("F03_List_Entry_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_List_Entry_サイト用.Enabled = CType(resources.GetObject("F03_List_Entry_サイト用.Enabled"), Boolean)
        Me.F03_List_Entry_サイト用.Font = CType(resources.GetObject("F03_List_Entry_サイト用.Font"), System.Drawing.Font)
        Me.F03_List_Entry_サイト用.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_List_Entry_サイト用, resources.GetString("F03_List_Entry_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_List_Entry_サイト用, CType(resources.GetObject("F03_List_Entry_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_List_Entry_サイト用, resources.GetString("F03_List_Entry_サイト用.HelpString"))
        Me.F03_List_Entry_サイト用.HorizontalExtent = CType(resources.GetObject("F03_List_Entry_サイト用.HorizontalExtent"), Integer)
        Me.F03_List_Entry_サイト用.HorizontalScrollbar = CType(resources.GetObject("F03_List_Entry_サイト用.HorizontalScrollbar"), Boolean)
        Me.F03_List_Entry_サイト用.ImeMode = CType(resources.GetObject("F03_List_Entry_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_List_Entry_サイト用.IntegralHeight = CType(resources.GetObject("F03_List_Entry_サイト用.IntegralHeight"), Boolean)
        Me.F03_List_Entry_サイト用.ItemHeight = CType(resources.GetObject("F03_List_Entry_サイト用.ItemHeight"), Integer)
        Me.F03_List_Entry_サイト用.Location = CType(resources.GetObject("F03_List_Entry_サイト用.Location"), System.Drawing.Point)
        Me.F03_List_Entry_サイト用.Name = "F03_List_Entry_サイト用"
        Me.F03_List_Entry_サイト用.RightToLeft = CType(resources.GetObject("F03_List_Entry_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_List_Entry_サイト用.ScrollAlwaysVisible = CType(resources.GetObject("F03_List_Entry_サイト用.ScrollAlwaysVisible"), Boolean)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_List_Entry_サイト用, CType(resources.GetObject("F03_List_Entry_サイト用.ShowHelp"), Boolean))
        Me.F03_List_Entry_サイト用.Size = CType(resources.GetObject("F03_List_Entry_サイト用.Size"), System.Drawing.Size)
        Me.F03_List_Entry_サイト用.TabIndex = CType(resources.GetObject("F03_List_Entry_サイト用.TabIndex"), Integer)
        Me.F03_ToolTip.SetToolTip(Me.F03_List_Entry_サイト用, resources.GetString("F03_List_Entry_サイト用.ToolTip"))
        Me.F03_List_Entry_サイト用.Visible = CType(resources.GetObject("F03_List_Entry_サイト用.Visible"), Boolean)
        '
        'F03_Text_New_サイト用
        '
        Me.F03_Text_New_サイト用.AcceptsReturn = True
        Me.F03_Text_New_サイト用.AccessibleDescription = resources.GetString("F03_Text_New_サイト用.AccessibleDescription")
        Me.F03_Text_New_サイト用.AccessibleName = resources.GetString("F03_Text_New_サイト用.AccessibleName")
        Me.F03_Text_New_サイト用.Anchor = CType(resources.GetObject("F03_Text_New_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Text_New_サイト用.AutoSize = CType(resources.GetObject("F03_Text_New_サイト用.AutoSize"), Boolean)
        Me.F03_Text_New_サイト用.BackColor = System.Drawing.SystemColors.Window
        Me.F03_Text_New_サイト用.BackgroundImage = CType(resources.GetObject("F03_Text_New_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Text_New_サイト用.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F03_Text_New_サイト用.Dock = CType(resources.GetObject("F03_Text_New_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Text_New_サイト用.Enabled = CType(resources.GetObject("F03_Text_New_サイト用.Enabled"), Boolean)
        Me.F03_Text_New_サイト用.Font = CType(resources.GetObject("F03_Text_New_サイト用.Font"), System.Drawing.Font)
        Me.F03_Text_New_サイト用.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Text_New_サイト用, resources.GetString("F03_Text_New_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Text_New_サイト用, CType(resources.GetObject("F03_Text_New_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Text_New_サイト用, resources.GetString("F03_Text_New_サイト用.HelpString"))
        Me.F03_Text_New_サイト用.ImeMode = CType(resources.GetObject("F03_Text_New_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Text_New_サイト用.Location = CType(resources.GetObject("F03_Text_New_サイト用.Location"), System.Drawing.Point)
        Me.F03_Text_New_サイト用.MaxLength = CType(resources.GetObject("F03_Text_New_サイト用.MaxLength"), Integer)
        Me.F03_Text_New_サイト用.Multiline = CType(resources.GetObject("F03_Text_New_サイト用.Multiline"), Boolean)
        Me.F03_Text_New_サイト用.Name = "F03_Text_New_サイト用"
        Me.F03_Text_New_サイト用.PasswordChar = CType(resources.GetObject("F03_Text_New_サイト用.PasswordChar"), Char)
        Me.F03_Text_New_サイト用.RightToLeft = CType(resources.GetObject("F03_Text_New_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_Text_New_サイト用.ScrollBars = CType(resources.GetObject("F03_Text_New_サイト用.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Text_New_サイト用, CType(resources.GetObject("F03_Text_New_サイト用.ShowHelp"), Boolean))
        Me.F03_Text_New_サイト用.Size = CType(resources.GetObject("F03_Text_New_サイト用.Size"), System.Drawing.Size)
        Me.F03_Text_New_サイト用.TabIndex = CType(resources.GetObject("F03_Text_New_サイト用.TabIndex"), Integer)
        Me.F03_Text_New_サイト用.Text = resources.GetString("F03_Text_New_サイト用.Text")
        Me.F03_Text_New_サイト用.TextAlign = CType(resources.GetObject("F03_Text_New_サイト用.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Text_New_サイト用, resources.GetString("F03_Text_New_サイト用.ToolTip"))
        Me.F03_Text_New_サイト用.Visible = CType(resources.GetObject("F03_Text_New_サイト用.Visible"), Boolean)
        Me.F03_Text_New_サイト用.WordWrap = CType(resources.GetObject("F03_Text_New_サイト用.WordWrap"), Boolean)
        '
        'F03_Option_Entry_サイト用
        '
        Me.F03_Option_Entry_サイト用.AccessibleDescription = resources.GetString("F03_Option_Entry_サイト用.AccessibleDescription")
        Me.F03_Option_Entry_サイト用.AccessibleName = resources.GetString("F03_Option_Entry_サイト用.AccessibleName")
        Me.F03_Option_Entry_サイト用.Anchor = CType(resources.GetObject("F03_Option_Entry_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Option_Entry_サイト用.Appearance = CType(resources.GetObject("F03_Option_Entry_サイト用.Appearance"), System.Windows.Forms.Appearance)
        Me.F03_Option_Entry_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Option_Entry_サイト用.BackgroundImage = CType(resources.GetObject("F03_Option_Entry_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Option_Entry_サイト用.CheckAlign = CType(resources.GetObject("F03_Option_Entry_サイト用.CheckAlign"), System.Drawing.ContentAlignment)
        Me.F03_Option_Entry_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Option_Entry_サイト用.Dock = CType(resources.GetObject("F03_Option_Entry_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Option_Entry_サイト用.Enabled = CType(resources.GetObject("F03_Option_Entry_サイト用.Enabled"), Boolean)
        Me.F03_Option_Entry_サイト用.FlatStyle = CType(resources.GetObject("F03_Option_Entry_サイト用.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.F03_Option_Entry_サイト用.Font = CType(resources.GetObject("F03_Option_Entry_サイト用.Font"), System.Drawing.Font)
        Me.F03_Option_Entry_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Option_Entry_サイト用, resources.GetString("F03_Option_Entry_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Option_Entry_サイト用, CType(resources.GetObject("F03_Option_Entry_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Option_Entry_サイト用, resources.GetString("F03_Option_Entry_サイト用.HelpString"))
        Me.F03_Option_Entry_サイト用.Image = CType(resources.GetObject("F03_Option_Entry_サイト用.Image"), System.Drawing.Image)
        Me.F03_Option_Entry_サイト用.ImageAlign = CType(resources.GetObject("F03_Option_Entry_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Option_Entry_サイト用.ImageIndex = CType(resources.GetObject("F03_Option_Entry_サイト用.ImageIndex"), Integer)
        Me.F03_Option_Entry_サイト用.ImeMode = CType(resources.GetObject("F03_Option_Entry_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Option_Entry_サイト用.Location = CType(resources.GetObject("F03_Option_Entry_サイト用.Location"), System.Drawing.Point)
        Me.F03_Option_Entry_サイト用.Name = "F03_Option_Entry_サイト用"
        Me.F03_Option_Entry_サイト用.RightToLeft = CType(resources.GetObject("F03_Option_Entry_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Option_Entry_サイト用, CType(resources.GetObject("F03_Option_Entry_サイト用.ShowHelp"), Boolean))
        Me.F03_Option_Entry_サイト用.Size = CType(resources.GetObject("F03_Option_Entry_サイト用.Size"), System.Drawing.Size)
        Me.F03_Option_Entry_サイト用.TabIndex = CType(resources.GetObject("F03_Option_Entry_サイト用.TabIndex"), Integer)
        Me.F03_Option_Entry_サイト用.TabStop = True
        Me.F03_Option_Entry_サイト用.Text = resources.GetString("F03_Option_Entry_サイト用.Text")
        Me.F03_Option_Entry_サイト用.TextAlign = CType(resources.GetObject("F03_Option_Entry_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Option_Entry_サイト用, resources.GetString("F03_Option_Entry_サイト用.ToolTip"))
        Me.F03_Option_Entry_サイト用.Visible = CType(resources.GetObject("F03_Option_Entry_サイト用.Visible"), Boolean)
        '
        'F03_Option_New_サイト用
        '
        Me.F03_Option_New_サイト用.AccessibleDescription = resources.GetString("F03_Option_New_サイト用.AccessibleDescription")
        Me.F03_Option_New_サイト用.AccessibleName = resources.GetString("F03_Option_New_サイト用.AccessibleName")
        Me.F03_Option_New_サイト用.Anchor = CType(resources.GetObject("F03_Option_New_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Option_New_サイト用.Appearance = CType(resources.GetObject("F03_Option_New_サイト用.Appearance"), System.Windows.Forms.Appearance)
        Me.F03_Option_New_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Option_New_サイト用.BackgroundImage = CType(resources.GetObject("F03_Option_New_サイト用.BackgroundImage"), System.Drawing.Image)
        Me.F03_Option_New_サイト用.CheckAlign = CType(resources.GetObject("F03_Option_New_サイト用.CheckAlign"), System.Drawing.ContentAlignment)
        Me.F03_Option_New_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Option_New_サイト用.Dock = CType(resources.GetObject("F03_Option_New_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Option_New_サイト用.Enabled = CType(resources.GetObject("F03_Option_New_サイト用.Enabled"), Boolean)
        Me.F03_Option_New_サイト用.FlatStyle = CType(resources.GetObject("F03_Option_New_サイト用.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.F03_Option_New_サイト用.Font = CType(resources.GetObject("F03_Option_New_サイト用.Font"), System.Drawing.Font)
        Me.F03_Option_New_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Option_New_サイト用, resources.GetString("F03_Option_New_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Option_New_サイト用, CType(resources.GetObject("F03_Option_New_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Option_New_サイト用, resources.GetString("F03_Option_New_サイト用.HelpString"))
        Me.F03_Option_New_サイト用.Image = CType(resources.GetObject("F03_Option_New_サイト用.Image"), System.Drawing.Image)
        Me.F03_Option_New_サイト用.ImageAlign = CType(resources.GetObject("F03_Option_New_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Option_New_サイト用.ImageIndex = CType(resources.GetObject("F03_Option_New_サイト用.ImageIndex"), Integer)
        Me.F03_Option_New_サイト用.ImeMode = CType(resources.GetObject("F03_Option_New_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Option_New_サイト用.Location = CType(resources.GetObject("F03_Option_New_サイト用.Location"), System.Drawing.Point)
        Me.F03_Option_New_サイト用.Name = "F03_Option_New_サイト用"
        Me.F03_Option_New_サイト用.RightToLeft = CType(resources.GetObject("F03_Option_New_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Option_New_サイト用, CType(resources.GetObject("F03_Option_New_サイト用.ShowHelp"), Boolean))
        Me.F03_Option_New_サイト用.Size = CType(resources.GetObject("F03_Option_New_サイト用.Size"), System.Drawing.Size)
        Me.F03_Option_New_サイト用.TabIndex = CType(resources.GetObject("F03_Option_New_サイト用.TabIndex"), Integer)
        Me.F03_Option_New_サイト用.TabStop = True
        Me.F03_Option_New_サイト用.Text = resources.GetString("F03_Option_New_サイト用.Text")
        Me.F03_Option_New_サイト用.TextAlign = CType(resources.GetObject("F03_Option_New_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Option_New_サイト用, resources.GetString("F03_Option_New_サイト用.ToolTip"))
        Me.F03_Option_New_サイト用.Visible = CType(resources.GetObject("F03_Option_New_サイト用.Visible"), Boolean)
        '
        'F03_Label_ETitle_サイト用
        '
        Me.F03_Label_ETitle_サイト用.AccessibleDescription = resources.GetString("F03_Label_ETitle_サイト用.AccessibleDescription")
        Me.F03_Label_ETitle_サイト用.AccessibleName = resources.GetString("F03_Label_ETitle_サイト用.AccessibleName")
        Me.F03_Label_ETitle_サイト用.Anchor = CType(resources.GetObject("F03_Label_ETitle_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Label_ETitle_サイト用.AutoSize = CType(resources.GetObject("F03_Label_ETitle_サイト用.AutoSize"), Boolean)
        Me.F03_Label_ETitle_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label_ETitle_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label_ETitle_サイト用.Dock = CType(resources.GetObject("F03_Label_ETitle_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Label_ETitle_サイト用.Enabled = CType(resources.GetObject("F03_Label_ETitle_サイト用.Enabled"), Boolean)
        Me.F03_Label_ETitle_サイト用.Font = CType(resources.GetObject("F03_Label_ETitle_サイト用.Font"), System.Drawing.Font)
        Me.F03_Label_ETitle_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Label_ETitle_サイト用, resources.GetString("F03_Label_ETitle_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Label_ETitle_サイト用, CType(resources.GetObject("F03_Label_ETitle_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Label_ETitle_サイト用, resources.GetString("F03_Label_ETitle_サイト用.HelpString"))
        Me.F03_Label_ETitle_サイト用.Image = CType(resources.GetObject("F03_Label_ETitle_サイト用.Image"), System.Drawing.Image)
        Me.F03_Label_ETitle_サイト用.ImageAlign = CType(resources.GetObject("F03_Label_ETitle_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Label_ETitle_サイト用.ImageIndex = CType(resources.GetObject("F03_Label_ETitle_サイト用.ImageIndex"), Integer)
        Me.F03_Label_ETitle_サイト用.ImeMode = CType(resources.GetObject("F03_Label_ETitle_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Label_ETitle_サイト用.Location = CType(resources.GetObject("F03_Label_ETitle_サイト用.Location"), System.Drawing.Point)
        Me.F03_Label_ETitle_サイト用.Name = "F03_Label_ETitle_サイト用"
        Me.F03_Label_ETitle_サイト用.RightToLeft = CType(resources.GetObject("F03_Label_ETitle_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Label_ETitle_サイト用, CType(resources.GetObject("F03_Label_ETitle_サイト用.ShowHelp"), Boolean))
        Me.F03_Label_ETitle_サイト用.Size = CType(resources.GetObject("F03_Label_ETitle_サイト用.Size"), System.Drawing.Size)
        Me.F03_Label_ETitle_サイト用.TabIndex = CType(resources.GetObject("F03_Label_ETitle_サイト用.TabIndex"), Integer)
        Me.F03_Label_ETitle_サイト用.Text = resources.GetString("F03_Label_ETitle_サイト用.Text")
        Me.F03_Label_ETitle_サイト用.TextAlign = CType(resources.GetObject("F03_Label_ETitle_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Label_ETitle_サイト用, resources.GetString("F03_Label_ETitle_サイト用.ToolTip"))
        Me.F03_Label_ETitle_サイト用.Visible = CType(resources.GetObject("F03_Label_ETitle_サイト用.Visible"), Boolean)
        '
        'F03_Label1_サイト用
        '
        Me.F03_Label1_サイト用.AccessibleDescription = resources.GetString("F03_Label1_サイト用.AccessibleDescription")
        Me.F03_Label1_サイト用.AccessibleName = resources.GetString("F03_Label1_サイト用.AccessibleName")
        Me.F03_Label1_サイト用.Anchor = CType(resources.GetObject("F03_Label1_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Label1_サイト用.AutoSize = CType(resources.GetObject("F03_Label1_サイト用.AutoSize"), Boolean)
        Me.F03_Label1_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label1_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label1_サイト用.Dock = CType(resources.GetObject("F03_Label1_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Label1_サイト用.Enabled = CType(resources.GetObject("F03_Label1_サイト用.Enabled"), Boolean)
        Me.F03_Label1_サイト用.Font = CType(resources.GetObject("F03_Label1_サイト用.Font"), System.Drawing.Font)
        Me.F03_Label1_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Label1_サイト用, resources.GetString("F03_Label1_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Label1_サイト用, CType(resources.GetObject("F03_Label1_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Label1_サイト用, resources.GetString("F03_Label1_サイト用.HelpString"))
        Me.F03_Label1_サイト用.Image = CType(resources.GetObject("F03_Label1_サイト用.Image"), System.Drawing.Image)
        Me.F03_Label1_サイト用.ImageAlign = CType(resources.GetObject("F03_Label1_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Label1_サイト用.ImageIndex = CType(resources.GetObject("F03_Label1_サイト用.ImageIndex"), Integer)
        Me.F03_Label1_サイト用.ImeMode = CType(resources.GetObject("F03_Label1_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Label1_サイト用.Location = CType(resources.GetObject("F03_Label1_サイト用.Location"), System.Drawing.Point)
        Me.F03_Label1_サイト用.Name = "F03_Label1_サイト用"
        Me.F03_Label1_サイト用.RightToLeft = CType(resources.GetObject("F03_Label1_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Label1_サイト用, CType(resources.GetObject("F03_Label1_サイト用.ShowHelp"), Boolean))
        Me.F03_Label1_サイト用.Size = CType(resources.GetObject("F03_Label1_サイト用.Size"), System.Drawing.Size)
        Me.F03_Label1_サイト用.TabIndex = CType(resources.GetObject("F03_Label1_サイト用.TabIndex"), Integer)
        Me.F03_Label1_サイト用.Text = resources.GetString("F03_Label1_サイト用.Text")
        Me.F03_Label1_サイト用.TextAlign = CType(resources.GetObject("F03_Label1_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Label1_サイト用, resources.GetString("F03_Label1_サイト用.ToolTip"))
        Me.F03_Label1_サイト用.Visible = CType(resources.GetObject("F03_Label1_サイト用.Visible"), Boolean)
        '
        'F03_Shape_KFrame_サイト用
        '
        Me.F03_Shape_KFrame_サイト用.AccessibleDescription = resources.GetString("F03_Shape_KFrame_サイト用.AccessibleDescription")
        Me.F03_Shape_KFrame_サイト用.AccessibleName = resources.GetString("F03_Shape_KFrame_サイト用.AccessibleName")
        Me.F03_Shape_KFrame_サイト用.Anchor = CType(resources.GetObject("F03_Shape_KFrame_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Shape_KFrame_サイト用.AutoSize = CType(resources.GetObject("F03_Shape_KFrame_サイト用.AutoSize"), Boolean)
        Me.F03_Shape_KFrame_サイト用.BackColor = System.Drawing.Color.Transparent
        Me.F03_Shape_KFrame_サイト用.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Shape_KFrame_サイト用.Dock = CType(resources.GetObject("F03_Shape_KFrame_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Shape_KFrame_サイト用.Enabled = CType(resources.GetObject("F03_Shape_KFrame_サイト用.Enabled"), Boolean)
        Me.F03_Shape_KFrame_サイト用.Font = CType(resources.GetObject("F03_Shape_KFrame_サイト用.Font"), System.Drawing.Font)
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Shape_KFrame_サイト用, resources.GetString("F03_Shape_KFrame_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Shape_KFrame_サイト用, CType(resources.GetObject("F03_Shape_KFrame_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Shape_KFrame_サイト用, resources.GetString("F03_Shape_KFrame_サイト用.HelpString"))
        Me.F03_Shape_KFrame_サイト用.Image = CType(resources.GetObject("F03_Shape_KFrame_サイト用.Image"), System.Drawing.Image)
        Me.F03_Shape_KFrame_サイト用.ImageAlign = CType(resources.GetObject("F03_Shape_KFrame_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Shape_KFrame_サイト用.ImageIndex = CType(resources.GetObject("F03_Shape_KFrame_サイト用.ImageIndex"), Integer)
        Me.F03_Shape_KFrame_サイト用.ImeMode = CType(resources.GetObject("F03_Shape_KFrame_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Shape_KFrame_サイト用.Location = CType(resources.GetObject("F03_Shape_KFrame_サイト用.Location"), System.Drawing.Point)
        Me.F03_Shape_KFrame_サイト用.Name = "F03_Shape_KFrame_サイト用"
        Me.F03_Shape_KFrame_サイト用.RightToLeft = CType(resources.GetObject("F03_Shape_KFrame_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Shape_KFrame_サイト用, CType(resources.GetObject("F03_Shape_KFrame_サイト用.ShowHelp"), Boolean))
        Me.F03_Shape_KFrame_サイト用.Size = CType(resources.GetObject("F03_Shape_KFrame_サイト用.Size"), System.Drawing.Size)
        Me.F03_Shape_KFrame_サイト用.TabIndex = CType(resources.GetObject("F03_Shape_KFrame_サイト用.TabIndex"), Integer)
        Me.F03_Shape_KFrame_サイト用.Text = resources.GetString("F03_Shape_KFrame_サイト用.Text")
        Me.F03_Shape_KFrame_サイト用.TextAlign = CType(resources.GetObject("F03_Shape_KFrame_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Shape_KFrame_サイト用, resources.GetString("F03_Shape_KFrame_サイト用.ToolTip"))
        Me.F03_Shape_KFrame_サイト用.Visible = CType(resources.GetObject("F03_Shape_KFrame_サイト用.Visible"), Boolean)
        '
        'F03_Shape_NewFrame_サイト用
        '
        Me.F03_Shape_NewFrame_サイト用.AccessibleDescription = resources.GetString("F03_Shape_NewFrame_サイト用.AccessibleDescription")
        Me.F03_Shape_NewFrame_サイト用.AccessibleName = resources.GetString("F03_Shape_NewFrame_サイト用.AccessibleName")
        Me.F03_Shape_NewFrame_サイト用.Anchor = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Shape_NewFrame_サイト用.AutoSize = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.AutoSize"), Boolean)
        Me.F03_Shape_NewFrame_サイト用.BackColor = System.Drawing.Color.Transparent
        Me.F03_Shape_NewFrame_サイト用.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Shape_NewFrame_サイト用.Dock = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Shape_NewFrame_サイト用.Enabled = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.Enabled"), Boolean)
        Me.F03_Shape_NewFrame_サイト用.Font = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.Font"), System.Drawing.Font)
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Shape_NewFrame_サイト用, resources.GetString("F03_Shape_NewFrame_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Shape_NewFrame_サイト用, CType(resources.GetObject("F03_Shape_NewFrame_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Shape_NewFrame_サイト用, resources.GetString("F03_Shape_NewFrame_サイト用.HelpString"))
        Me.F03_Shape_NewFrame_サイト用.Image = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.Image"), System.Drawing.Image)
        Me.F03_Shape_NewFrame_サイト用.ImageAlign = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Shape_NewFrame_サイト用.ImageIndex = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.ImageIndex"), Integer)
        Me.F03_Shape_NewFrame_サイト用.ImeMode = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Shape_NewFrame_サイト用.Location = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.Location"), System.Drawing.Point)
        Me.F03_Shape_NewFrame_サイト用.Name = "F03_Shape_NewFrame_サイト用"
        Me.F03_Shape_NewFrame_サイト用.RightToLeft = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Shape_NewFrame_サイト用, CType(resources.GetObject("F03_Shape_NewFrame_サイト用.ShowHelp"), Boolean))
        Me.F03_Shape_NewFrame_サイト用.Size = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.Size"), System.Drawing.Size)
        Me.F03_Shape_NewFrame_サイト用.TabIndex = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.TabIndex"), Integer)
        Me.F03_Shape_NewFrame_サイト用.Text = resources.GetString("F03_Shape_NewFrame_サイト用.Text")
        Me.F03_Shape_NewFrame_サイト用.TextAlign = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Shape_NewFrame_サイト用, resources.GetString("F03_Shape_NewFrame_サイト用.ToolTip"))
        Me.F03_Shape_NewFrame_サイト用.Visible = CType(resources.GetObject("F03_Shape_NewFrame_サイト用.Visible"), Boolean)
        '
        'F03_Label10_サイト用
        '
        Me.F03_Label10_サイト用.AccessibleDescription = resources.GetString("F03_Label10_サイト用.AccessibleDescription")
        Me.F03_Label10_サイト用.AccessibleName = resources.GetString("F03_Label10_サイト用.AccessibleName")
        Me.F03_Label10_サイト用.Anchor = CType(resources.GetObject("F03_Label10_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Label10_サイト用.AutoSize = CType(resources.GetObject("F03_Label10_サイト用.AutoSize"), Boolean)
        Me.F03_Label10_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label10_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label10_サイト用.Dock = CType(resources.GetObject("F03_Label10_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Label10_サイト用.Enabled = CType(resources.GetObject("F03_Label10_サイト用.Enabled"), Boolean)
        Me.F03_Label10_サイト用.Font = CType(resources.GetObject("F03_Label10_サイト用.Font"), System.Drawing.Font)
        Me.F03_Label10_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Label10_サイト用, resources.GetString("F03_Label10_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Label10_サイト用, CType(resources.GetObject("F03_Label10_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Label10_サイト用, resources.GetString("F03_Label10_サイト用.HelpString"))
        Me.F03_Label10_サイト用.Image = CType(resources.GetObject("F03_Label10_サイト用.Image"), System.Drawing.Image)
        Me.F03_Label10_サイト用.ImageAlign = CType(resources.GetObject("F03_Label10_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Label10_サイト用.ImageIndex = CType(resources.GetObject("F03_Label10_サイト用.ImageIndex"), Integer)
        Me.F03_Label10_サイト用.ImeMode = CType(resources.GetObject("F03_Label10_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Label10_サイト用.Location = CType(resources.GetObject("F03_Label10_サイト用.Location"), System.Drawing.Point)
        Me.F03_Label10_サイト用.Name = "F03_Label10_サイト用"
        Me.F03_Label10_サイト用.RightToLeft = CType(resources.GetObject("F03_Label10_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Label10_サイト用, CType(resources.GetObject("F03_Label10_サイト用.ShowHelp"), Boolean))
        Me.F03_Label10_サイト用.Size = CType(resources.GetObject("F03_Label10_サイト用.Size"), System.Drawing.Size)
        Me.F03_Label10_サイト用.TabIndex = CType(resources.GetObject("F03_Label10_サイト用.TabIndex"), Integer)
        Me.F03_Label10_サイト用.Text = resources.GetString("F03_Label10_サイト用.Text")
        Me.F03_Label10_サイト用.TextAlign = CType(resources.GetObject("F03_Label10_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Label10_サイト用, resources.GetString("F03_Label10_サイト用.ToolTip"))
        Me.F03_Label10_サイト用.Visible = CType(resources.GetObject("F03_Label10_サイト用.Visible"), Boolean)
        '
        'F03_Label9_サイト用
        '
        Me.F03_Label9_サイト用.AccessibleDescription = resources.GetString("F03_Label9_サイト用.AccessibleDescription")
        Me.F03_Label9_サイト用.AccessibleName = resources.GetString("F03_Label9_サイト用.AccessibleName")
        Me.F03_Label9_サイト用.Anchor = CType(resources.GetObject("F03_Label9_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Label9_サイト用.AutoSize = CType(resources.GetObject("F03_Label9_サイト用.AutoSize"), Boolean)
        Me.F03_Label9_サイト用.BackColor = System.Drawing.SystemColors.Control
        Me.F03_Label9_サイト用.Cursor = System.Windows.Forms.Cursors.Default
        Me.F03_Label9_サイト用.Dock = CType(resources.GetObject("F03_Label9_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Label9_サイト用.Enabled = CType(resources.GetObject("F03_Label9_サイト用.Enabled"), Boolean)
        Me.F03_Label9_サイト用.Font = CType(resources.GetObject("F03_Label9_サイト用.Font"), System.Drawing.Font)
        Me.F03_Label9_サイト用.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Label9_サイト用, resources.GetString("F03_Label9_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Label9_サイト用, CType(resources.GetObject("F03_Label9_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Label9_サイト用, resources.GetString("F03_Label9_サイト用.HelpString"))
        Me.F03_Label9_サイト用.Image = CType(resources.GetObject("F03_Label9_サイト用.Image"), System.Drawing.Image)
        Me.F03_Label9_サイト用.ImageAlign = CType(resources.GetObject("F03_Label9_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Label9_サイト用.ImageIndex = CType(resources.GetObject("F03_Label9_サイト用.ImageIndex"), Integer)
        Me.F03_Label9_サイト用.ImeMode = CType(resources.GetObject("F03_Label9_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Label9_サイト用.Location = CType(resources.GetObject("F03_Label9_サイト用.Location"), System.Drawing.Point)
        Me.F03_Label9_サイト用.Name = "F03_Label9_サイト用"
        Me.F03_Label9_サイト用.RightToLeft = CType(resources.GetObject("F03_Label9_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Label9_サイト用, CType(resources.GetObject("F03_Label9_サイト用.ShowHelp"), Boolean))
        Me.F03_Label9_サイト用.Size = CType(resources.GetObject("F03_Label9_サイト用.Size"), System.Drawing.Size)
        Me.F03_Label9_サイト用.TabIndex = CType(resources.GetObject("F03_Label9_サイト用.TabIndex"), Integer)
        Me.F03_Label9_サイト用.Text = resources.GetString("F03_Label9_サイト用.Text")
        Me.F03_Label9_サイト用.TextAlign = CType(resources.GetObject("F03_Label9_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Label9_サイト用, resources.GetString("F03_Label9_サイト用.ToolTip"))
        Me.F03_Label9_サイト用.Visible = CType(resources.GetObject("F03_Label9_サイト用.Visible"), Boolean)
        '
        'F03_Shape_MFrame_サイト用
        '
        Me.F03_Shape_MFrame_サイト用.AccessibleDescription = resources.GetString("F03_Shape_MFrame_サイト用.AccessibleDescription")
        Me.F03_Shape_MFrame_サイト用.AccessibleName = resources.GetString("F03_Shape_MFrame_サイト用.AccessibleName")
        Me.F03_Shape_MFrame_サイト用.Anchor = CType(resources.GetObject("F03_Shape_MFrame_サイト用.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.F03_Shape_MFrame_サイト用.AutoSize = CType(resources.GetObject("F03_Shape_MFrame_サイト用.AutoSize"), Boolean)
        Me.F03_Shape_MFrame_サイト用.BackColor = System.Drawing.Color.Transparent
        Me.F03_Shape_MFrame_サイト用.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.F03_Shape_MFrame_サイト用.Dock = CType(resources.GetObject("F03_Shape_MFrame_サイト用.Dock"), System.Windows.Forms.DockStyle)
        Me.F03_Shape_MFrame_サイト用.Enabled = CType(resources.GetObject("F03_Shape_MFrame_サイト用.Enabled"), Boolean)
        Me.F03_Shape_MFrame_サイト用.Font = CType(resources.GetObject("F03_Shape_MFrame_サイト用.Font"), System.Drawing.Font)
        Me.F03_HelpProvider.SetHelpKeyword(Me.F03_Shape_MFrame_サイト用, resources.GetString("F03_Shape_MFrame_サイト用.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me.F03_Shape_MFrame_サイト用, CType(resources.GetObject("F03_Shape_MFrame_サイト用.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me.F03_Shape_MFrame_サイト用, resources.GetString("F03_Shape_MFrame_サイト用.HelpString"))
        Me.F03_Shape_MFrame_サイト用.Image = CType(resources.GetObject("F03_Shape_MFrame_サイト用.Image"), System.Drawing.Image)
        Me.F03_Shape_MFrame_サイト用.ImageAlign = CType(resources.GetObject("F03_Shape_MFrame_サイト用.ImageAlign"), System.Drawing.ContentAlignment)
        Me.F03_Shape_MFrame_サイト用.ImageIndex = CType(resources.GetObject("F03_Shape_MFrame_サイト用.ImageIndex"), Integer)
        Me.F03_Shape_MFrame_サイト用.ImeMode = CType(resources.GetObject("F03_Shape_MFrame_サイト用.ImeMode"), System.Windows.Forms.ImeMode)
        Me.F03_Shape_MFrame_サイト用.Location = CType(resources.GetObject("F03_Shape_MFrame_サイト用.Location"), System.Drawing.Point)
        Me.F03_Shape_MFrame_サイト用.Name = "F03_Shape_MFrame_サイト用"
        Me.F03_Shape_MFrame_サイト用.RightToLeft = CType(resources.GetObject("F03_Shape_MFrame_サイト用.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me.F03_Shape_MFrame_サイト用, CType(resources.GetObject("F03_Shape_MFrame_サイト用.ShowHelp"), Boolean))
        Me.F03_Shape_MFrame_サイト用.Size = CType(resources.GetObject("F03_Shape_MFrame_サイト用.Size"), System.Drawing.Size)
        Me.F03_Shape_MFrame_サイト用.TabIndex = CType(resources.GetObject("F03_Shape_MFrame_サイト用.TabIndex"), Integer)
        Me.F03_Shape_MFrame_サイト用.Text = resources.GetString("F03_Shape_MFrame_サイト用.Text")
        Me.F03_Shape_MFrame_サイト用.TextAlign = CType(resources.GetObject("F03_Shape_MFrame_サイト用.TextAlign"), System.Drawing.ContentAlignment)
        Me.F03_ToolTip.SetToolTip(Me.F03_Shape_MFrame_サイト用, resources.GetString("F03_Shape_MFrame_サイト用.ToolTip"))
        Me.F03_Shape_MFrame_サイト用.Visible = CType(resources.GetObject("F03_Shape_MFrame_サイト用.Visible"), Boolean)
        '
        'F03_HelpProvider
        '
        Me.F03_HelpProvider.HelpNamespace = resources.GetString("F03_HelpProvider.HelpNamespace")
        '
        'F03_サイト用配分項目選択
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.F03_Button_Close_サイト用)
        Me.Controls.Add(Me.F03_Text_Key_サイト用)
        Me.Controls.Add(Me.F03_Text_EntryText_サイト用)
        Me.Controls.Add(Me.F03_List_EntryList_隠し)
        Me.Controls.Add(Me.F03_List_EntryList_サイト用)
        Me.Controls.Add(Me.F03_Button_Del_サイト用)
        Me.Controls.Add(Me.F03_Button_Update_サイト用)
        Me.Controls.Add(Me.F03_Button_OK_サイト用)
        Me.Controls.Add(Me.F03_Button_Cancel_サイト用)
        Me.Controls.Add(Me.F03_Frame_Input_サイト用)
        Me.Controls.Add(Me.F03_Label10_サイト用)
        Me.Controls.Add(Me.F03_Label9_サイト用)
        Me.Controls.Add(Me.F03_Shape_MFrame_サイト用)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F03_HelpProvider.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.F03_HelpProvider.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.F03_HelpProvider.SetHelpString(Me, resources.GetString("$this.HelpString"))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "F03_サイト用配分項目選択"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.F03_HelpProvider.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.F03_ToolTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.F03_Frame_Input_サイト用.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents F03_Button_Close_サイト用 As System.Windows.Forms.Button
    Public WithEvents F03_Label9_サイト用 As System.Windows.Forms.Label
    Public WithEvents F03_Label10_サイト用 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_サイト用 As System.Windows.Forms.Label
    Private WithEvents F03_ToolTip As System.Windows.Forms.ToolTip
    Public WithEvents F03_List_EntryList_隠し As System.Windows.Forms.ListBox
    Public WithEvents F03_List_EntryList_サイト用 As System.Windows.Forms.ListBox
    Public WithEvents F03_List_Entry_隠し As System.Windows.Forms.ListBox
    Public WithEvents F03_Shape_MFrame_サイト用 As System.Windows.Forms.Label
    Public WithEvents F03_Button_Del_サイト用 As System.Windows.Forms.Button
    Public WithEvents F03_List_Entry_サイト用 As System.Windows.Forms.ListBox
    Public WithEvents F03_Frame_Input_サイト用 As System.Windows.Forms.Panel
    Public WithEvents F03_Text_New_サイト用 As System.Windows.Forms.TextBox
    Public WithEvents F03_Shape_NewFrame_サイト用 As System.Windows.Forms.Label
    Public WithEvents F03_Button_OK_サイト用 As System.Windows.Forms.Button
    Public WithEvents F03_Button_Cancel_サイト用 As System.Windows.Forms.Button
    Public WithEvents F03_Option_Entry_サイト用 As System.Windows.Forms.RadioButton
    Private WithEvents F03_HelpProvider As System.Windows.Forms.HelpProvider
    Public WithEvents F03_Shape_KFrame_サイト用 As System.Windows.Forms.Label
    Public WithEvents F03_Text_Key_サイト用 As System.Windows.Forms.TextBox
    Public WithEvents F03_Text_EntryText_サイト用 As System.Windows.Forms.TextBox
    Public WithEvents F03_Option_New_サイト用 As System.Windows.Forms.RadioButton
    Public WithEvents F03_Button_Update_サイト用 As System.Windows.Forms.Button
    Public WithEvents F03_Label_ETitle_サイト用 As System.Windows.Forms.Label
#End Region
End Class
