' Windows Forms screen for choosing, creating, copying, updating and deleting one product's
' overview record, held in Prod.Product_Data. A product can be picked from the combo box or from
' the tree view wrapped by TreeFolderView, and the two are kept in step. Selecting a product loads
' it through Load_DB_Data, and SetText copies it into the controls with their change handlers
' detached. After Load has attached the handlers, any user edit sets EcoSysInfo.Koushin_Flg. The
' register button copies the form back with GetText, validates it, then inserts or updates
' depending on sinki_nyuryoku_Flg and rebuilds both combo lists and the tree.
Option Strict Off
Option Explicit On
Imports System.IO

Partial Public Class F05_製品概要
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Wrapper that drives F05製品選択TreeView; created once in Load, and its Change event is routed to
	''' TreeFolderView_Changed except while code moves the tree selection itself.
	''' </summary>
	Private TreeFolderView As 製品選択 = Nothing
	Private load_call_flg As Integer = 0
	Private EscSignal_flg As Integer = 0
	''' <summary>
	''' Becomes 1 only at the end of Load, after the TextChanged and CheckedChanged handlers are
	''' attached; SetText and ClearText detach and reattach those handlers only when it is 1, so the
	''' first SetText call in Load runs before any handler exists.
	''' </summary>
	Private Event_Add_flg As Integer = 0

    ''' <summary>
    ''' True from the New button until a successful registration or Cancel; F05_Button_touroku_Click
    ''' uses it to choose between Add_DB_Data and Update_DB_Data.
    ''' </summary>
    Public sinki_nyuryoku_Flg As Boolean
    ''' <summary>
    ''' Holds the product record being shown (Product_Data) and the lists that fill both combo
    ''' boxes; every load, save and refresh on this form goes through it.
    ''' </summary>
    Public Prod As C05_製品概要

    ''' <summary>
    ''' Makes the greeting message in Activated appear only on the first activation.
    ''' </summary>
    Private fst_call_flg As Integer = 0
    ''' <summary>
    ''' Product number last loaded from the database or about to be saved; Cancel puts the combo
    ''' back to this value so the stored record is reloaded.
    ''' </summary>
    Private Cur_Product_No As String
    Private bBackButtonPushed As Boolean = False

    ''' <summary>
    ''' Win32 system menu calls, used only by the public constructor to remove the window's Close
    ''' command.
    ''' </summary>
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Win32 close command identifier, passed with MF_BYCOMMAND so RemoveMenu finds the item by
    ''' command rather than by position.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

    ''' <summary>
    ''' Creates the form for the screen data p. Removing SC_CLOSE from the system menu disables the
    ''' title-bar close box, so the return button is the normal way out.
    ''' </summary>
    Public Sub New(ByRef p As 製品概要画面情報)
        Me.New()
        ' Reading Me.Handle creates the window handle if it does not exist yet, so the system menu
        ' can be changed before the form is shown.
        Dim hMenu As IntPtr = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)
        Prod = New C05_製品概要
        Prod.Product_Data = p
    End Sub

    ''' <summary>
    ''' Designer setup; the Closing handler is attached here so every instance gets it, whichever
    ''' constructor is used.
    ''' </summary>
    Protected Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.Closing, AddressOf F05_製品概要_Closing
    End Sub

    ''' <summary>
    ''' Shows the owner window again before closing; Activated hid it, so without this the caller
    ''' would stay hidden.
    ''' </summary>
    Private Sub F05_Button_return_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F05_Button_return.Click
        If Not Owner Is Nothing AndAlso Not Owner.IsDisposed Then Owner.Show()
        bBackButtonPushed = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets each input's background to white, which clears the red error marks set by validation;
    ''' called before each validation pass and after every edit.
    ''' </summary>
    Private Function F05_Color_Init()
        F05_Text_kaisya_J.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_Text_bunrui_J.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_Text_SeihinTani.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_Text_SeihinTani_E.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_Text_katashiki_J.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_CMB_PSCNo.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_Text_kaisya_E.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_Text_bunrui_E.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_Text_katashiki_E.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
        F05_Text_Touroku_Bango.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
    End Function

    ''' <summary>
    ''' Prepares the screen. It builds the tree once, fills both combos from Prod, shows the
    ''' incoming product, sets which controls are enabled, and only then attaches the change and
    ''' focus handlers.
    ''' </summary>
    Private Sub F05_製品概要_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The guard keeps a repeated Load from creating a second wrapper and attaching its
            ' Change handler twice.
            If IsNothing(TreeFolderView) Then
                TreeFolderView = New 製品選択(F05製品選択TreeView, False)
                F05製品選択TreeView.Nodes.Clear()
                TreeFolderView.RootPath = ""
                ' Tree selections reach TreeFolderView_Changed, which syncs the combo with the
                ' chosen product.
                AddHandler TreeFolderView.Change, AddressOf TreeFolderView_Changed
                load_call_flg = 1
                Me.F05製品選択TreeView.SelectedNode = Nothing
            End If
         
            F05_Combo_seihin.Items.Clear()
            ' AddRange runs only when the list has entries.
            If Prod.製品形式_ComboList.Length > 0 Then
                F05_Combo_seihin.Items.AddRange(Prod.製品形式_ComboList)
            End If
            F05_CMB_PSCNo.Items.Clear()
            If Prod.Psc_NO_ComboList.Length > 0 Then
                F05_CMB_PSCNo.Items.AddRange(Prod.Psc_NO_ComboList)
            End If

            F05_Color_Init()

            ' Both flags start false. The form opens unmodified and in update mode until the New
            ' button is pressed.
            EcoSysInfo.Koushin_Flg = False
            sinki_nyuryoku_Flg = False
            ' SetText runs before the TextChanged handlers are attached below, so filling the
            ' fields here cannot set Koushin_Flg.
            SetText()
            '初画面表示時の制限
            If F05_Combo_seihin.SelectedIndex = -1 Then
                F05_Button_kaisya.Enabled = False
                F05_Button_bunrui.Enabled = False
                F05_Button_katashiki.Enabled = False
                F05_Text_kaisya_J.Enabled = False
                F05_Text_bunrui_J.Enabled = False
                F05_Text_SeihinTani.Enabled = False
                F05_Text_SeihinTani_E.Enabled = False
                F05_Text_katashiki_J.Enabled = False
                F05_CMB_PSCNo.Enabled = False
                F05_Text_seihinkg.Enabled = False
                F05_Text_housou.Enabled = False
                F05_Text_zentai.Enabled = False
                F05_Text_kaisya_E.Enabled = False
                F05_Text_bunrui_E.Enabled = False
                F05_Text_katashiki_E.Enabled = False
                F05_Text_Touroku_Bango.Enabled = False
                F05_PEAD_GRAF_FLG.Enabled = False
                F05_Button_copy_katashiki.Enabled = False
                F05_Button_delete.Enabled = False
                F05_Button_touroku.Enabled = False
            Else
                F05_Button_kaisya.Enabled = True
                F05_Button_bunrui.Enabled = True
                F05_Button_katashiki.Enabled = True
                F05_Text_kaisya_J.Enabled = True
                F05_Text_bunrui_J.Enabled = True
                F05_Text_SeihinTani.Enabled = True
                F05_Text_SeihinTani_E.Enabled = True
                F05_Text_katashiki_J.Enabled = True
                F05_CMB_PSCNo.Enabled = True
                F05_Text_seihinkg.Enabled = True
                F05_Text_housou.Enabled = True
                F05_Text_zentai.Enabled = True
                F05_Text_kaisya_E.Enabled = True
                F05_Text_bunrui_E.Enabled = True
                F05_Text_katashiki_E.Enabled = True

                F05_Text_Touroku_Bango.Enabled = True

                F05_PEAD_GRAF_FLG.Enabled = True

                F05_Button_copy_katashiki.Enabled = True
                F05_Button_delete.Enabled = True
                F05_Button_touroku.Enabled = True


            End If
               
        Catch ex As Exception
            ' Any failure while preparing the screen is shown as an error and then ends the whole
            ' application.
            EMsg.Eco_MsgBox_Cri(ex.ToString)
            System.Windows.Forms.Application.Exit()
        End Try
        ' From here on, any edit to these fields or the checkbox marks the record as modified
        ' through Text_Change or Checked_Changed.
        AddHandler F05_Text_kaisya_J.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_bunrui_J.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_SeihinTani.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_SeihinTani_E.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_katashiki_J.TextChanged, AddressOf Text_Change
        AddHandler F05_CMB_PSCNo.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_seihinkg.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_housou.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_zentai.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_kaisya_E.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_bunrui_E.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_katashiki_E.TextChanged, AddressOf Text_Change
        AddHandler F05_Text_Touroku_Bango.TextChanged, AddressOf Text_Change
        AddHandler F05_PEAD_GRAF_FLG.CheckedChanged, AddressOf Checked_Changed
        ' Tells SetText and ClearText that handlers now exist and must be detached around their
        ' own updates.
        Event_Add_flg = 1

        AddHandler F05_Text_kaisya_J.Enter, AddressOf Text_Focus_in
        AddHandler F05_Text_bunrui_J.Enter, AddressOf Text_Focus_in
        AddHandler F05_Text_SeihinTani.Enter, AddressOf Text_Focus_in
        AddHandler F05_Text_SeihinTani_E.Enter, AddressOf Text_Focus_in
        AddHandler F05_Text_katashiki_J.Enter, AddressOf Text_Focus_in
        AddHandler F05_CMB_PSCNo.Enter, AddressOf Text_Focus_in
        AddHandler F05_Text_kaisya_E.Enter, AddressOf Text_Focus_in
        AddHandler F05_Text_bunrui_E.Enter, AddressOf Text_Focus_in
        AddHandler F05_Text_katashiki_E.Enter, AddressOf Text_Focus_in
        AddHandler F05_Text_Touroku_Bango.Enter, AddressOf Text_Focus_in
        AddHandler F05_PEAD_GRAF_FLG.Enter, AddressOf Text_Focus_in


        AddHandler F05_Text_kaisya_J.Leave, AddressOf Text_Focus_out
        AddHandler F05_Text_bunrui_J.Leave, AddressOf Text_Focus_out
        AddHandler F05_Text_SeihinTani.Leave, AddressOf Text_Focus_out
        AddHandler F05_Text_SeihinTani_E.Leave, AddressOf Text_Focus_out
        AddHandler F05_Text_katashiki_J.Leave, AddressOf Text_Focus_out

        AddHandler F05_CMB_PSCNo.Leave, AddressOf Text_Focus_in

        AddHandler F05_Text_kaisya_E.Leave, AddressOf Text_Focus_out
        AddHandler F05_Text_bunrui_E.Leave, AddressOf Text_Focus_out
        AddHandler F05_Text_katashiki_E.Leave, AddressOf Text_Focus_out
        AddHandler F05_Text_Touroku_Bango.Leave, AddressOf Text_Focus_out
        AddHandler F05_PEAD_GRAF_FLG.Leave, AddressOf Text_Focus_out

        ' The product combo gets a light yellow background, set after F05_Color_Init, which does
        ' not touch this control.
        Me.F05_Combo_seihin.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
    End Sub


    ''' <summary>
    ''' Handles a tree selection. Only the first segment of the selected path is used as the product
    ''' number.
    ''' </summary>
    Public Sub TreeFolderView_Changed(ByVal SelectPath As String)
        Dim Comppath() As String
        Dim Comppath0 As String

        ' For SelectPath "ABC-1\sub", Comppath(0) is "ABC-1", and the combo is compared with that
        ' trimmed value.
        Comppath = SelectPath.Split("\"c)

        ' If the combo already shows that product, the fields are just refilled from Product_Data.
        ' Otherwise the combo text is changed, which lets the combo select the matching item and
        ' load it through its selection handler.
        If F05_Combo_seihin.Text = Comppath(0).Trim Then
            SetText()
        Else
            ' テキストボックスの内容が異なる場合のみ操作する
            F05_Combo_seihin.Text = Comppath(0).Trim
        End If
    End Sub

    ''' <summary>
    ''' Blanks every input and disables copy, delete and register, with the change handlers detached
    ''' so blanking does not set Koushin_Flg.
    ''' </summary>
    Private Function ClearText()
        ' The handler removal is skipped before Load finishes, when no handlers have been added
        ' yet.
        If Event_Add_flg = 1 Then
            RemoveHandler F05_Text_kaisya_J.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_bunrui_J.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_SeihinTani.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_SeihinTani_E.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_katashiki_J.TextChanged, AddressOf Text_Change
            RemoveHandler F05_CMB_PSCNo.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_seihinkg.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_housou.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_zentai.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_kaisya_E.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_bunrui_E.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_katashiki_E.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_Touroku_Bango.TextChanged, AddressOf Text_Change
            RemoveHandler F05_PEAD_GRAF_FLG.CheckedChanged, AddressOf Checked_Changed
        End If

        ' Both branches unselect the combo. When a product number exists, the tree's Change
        ' handler is removed while its node is cleared so the tree cannot call back into
        ' TreeFolderView_Changed during the reset.
        If Prod.Product_Data.Product_No = "" Then
            F05_Combo_seihin.SelectedIndex = -1
            Me.F05製品選択TreeView.SelectedNode = Nothing
        Else
            F05_Combo_seihin.SelectedIndex = -1
            Try
                RemoveHandler TreeFolderView.Change, AddressOf TreeFolderView_Changed
                Me.F05製品選択TreeView.SelectedNode = Nothing
                AddHandler TreeFolderView.Change, AddressOf TreeFolderView_Changed
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If

    
        F05_Text_kaisya_J.Text = ""
        F05_Text_kaisya_E.Text = ""
        F05_Text_bunrui_J.Text = ""
        F05_Text_bunrui_E.Text = ""
        F05_Text_katashiki_J.Text = ""
        F05_Text_katashiki_E.Text = ""
        F05_Text_Touroku_Bango.Text = ""
        F05_Text_SeihinTani.Text = ""
        F05_Text_SeihinTani_E.Text = ""
        F05_CMB_PSCNo.Text = ""
        ' The three numeric fields take Value 0 instead of an empty string.
        F05_Text_seihinkg.Value = 0
        F05_Text_housou.Value = 0
        F05_Text_zentai.Value = 0

        F05_PEAD_GRAF_FLG.Checked = False

        ' ClearText disables these three buttons, while SetText only ever enables them, so they
        ' stay disabled until a product with a number is shown.
        F05_Button_copy_katashiki.Enabled = False
        F05_Button_delete.Enabled = False
        F05_Button_touroku.Enabled = False

        ' Handlers are reattached only if they were removed above.
        If Event_Add_flg = 1 Then
            AddHandler F05_Text_kaisya_J.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_bunrui_J.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_SeihinTani.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_SeihinTani_E.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_katashiki_J.TextChanged, AddressOf Text_Change
            AddHandler F05_CMB_PSCNo.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_seihinkg.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_housou.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_zentai.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_kaisya_E.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_bunrui_E.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_katashiki_E.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_Touroku_Bango.TextChanged, AddressOf Text_Change
            AddHandler F05_PEAD_GRAF_FLG.CheckedChanged, AddressOf Checked_Changed
        End If
    End Function


    ''' <summary>
    ''' Copies Product_Data into the controls and moves the tree to the product, with the change
    ''' handlers detached so the refill is not counted as a user edit.
    ''' </summary>
    Private Function SetText()
        If Event_Add_flg = 1 Then
            RemoveHandler F05_Text_kaisya_J.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_bunrui_J.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_SeihinTani.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_SeihinTani_E.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_katashiki_J.TextChanged, AddressOf Text_Change
            RemoveHandler F05_CMB_PSCNo.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_seihinkg.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_housou.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_zentai.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_kaisya_E.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_bunrui_E.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_katashiki_E.TextChanged, AddressOf Text_Change
            RemoveHandler F05_Text_Touroku_Bango.TextChanged, AddressOf Text_Change
            RemoveHandler F05_PEAD_GRAF_FLG.CheckedChanged, AddressOf Checked_Changed
        End If

        ' An empty product number unselects both the combo and the tree; otherwise the combo text
        ' is set to the number.
        If Prod.Product_Data.Product_No = "" Then
            F05_Combo_seihin.SelectedIndex = -1
            Me.F05製品選択TreeView.SelectedNode = Nothing
        Else
            F05_Combo_seihin.Text = Prod.Product_Data.Product_No
            Try
                ' The Change handler is removed while Path is set, so moving the tree here cannot
                ' re-enter TreeFolderView_Changed and call SetText again.
                RemoveHandler TreeFolderView.Change, AddressOf TreeFolderView_Changed
                TreeFolderView.Path = Prod.Product_Data.Product_No
                AddHandler TreeFolderView.Change, AddressOf TreeFolderView_Changed
            Catch ex As Exception
                EMsg.Eco_MsgBox_Cri(ex.ToString)
            End Try
        End If

        F05_Text_kaisya_J.Text = Prod.Product_Data.kaisya_J
        F05_Text_kaisya_E.Text = Prod.Product_Data.kaisya_E
        F05_Text_bunrui_J.Text = Prod.Product_Data.bunrui_J
        F05_Text_bunrui_E.Text = Prod.Product_Data.bunrui_E
        F05_Text_katashiki_J.Text = Prod.Product_Data.katashiki_J
        F05_Text_katashiki_E.Text = Prod.Product_Data.katashiki_E
        F05_Text_Touroku_Bango.Text = Prod.Product_Data.touroku_no
        F05_Text_SeihinTani.Text = Prod.Product_Data.SeihinTani
        F05_Text_SeihinTani_E.Text = Prod.Product_Data.SeihinTani_E
        F05_CMB_PSCNo.Text = Prod.Product_Data.PSCNo
        ' Val reads only the leading numeric part and gives 0 for text with no leading number: a
        ' stored "12.5kg" shows as 12.5, and an empty value shows as 0.
        F05_Text_seihinkg.Value = Val(Prod.Product_Data.seihinkg)
        F05_Text_housou.Value = Val(Prod.Product_Data.housou)
        F05_Text_zentai.Value = Val(Prod.Product_Data.zentai)
        F05_Text_genDB.Text = Prod.Product_Data.genDB
        F05_Text_tokuDB.Text = Prod.Product_Data.tokuDB

        F05_PEAD_GRAF_FLG.Checked = Prod.Product_Data.PEAD_Grf_MkFlg

        ' These two lines overwrite the genDB and tokuDB values just copied from Product_Data, so
        ' the displayed values always come from EcoMstInfo.
        F05_Text_genDB.Text = EcoMstInfo.G_genDB
        F05_Text_tokuDB.Text = EcoMstInfo.G_tokuDB
        ' The copy, delete and register buttons are enabled only when a product number is present;
        ' they are never disabled here.
        If Prod.Product_Data.Product_No <> ("") Then
            F05_Button_copy_katashiki.Enabled = True
            F05_Button_delete.Enabled = True
            F05_Button_touroku.Enabled = True
        End If

        If Event_Add_flg = 1 Then
            AddHandler F05_Text_kaisya_J.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_bunrui_J.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_SeihinTani.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_SeihinTani_E.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_katashiki_J.TextChanged, AddressOf Text_Change
            AddHandler F05_CMB_PSCNo.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_seihinkg.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_housou.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_zentai.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_kaisya_E.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_bunrui_E.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_katashiki_E.TextChanged, AddressOf Text_Change
            AddHandler F05_Text_Touroku_Bango.TextChanged, AddressOf Text_Change
            AddHandler F05_PEAD_GRAF_FLG.CheckedChanged, AddressOf Checked_Changed
        End If
    End Function

    ''' <summary>
    ''' Copies every control back into Product_Data, the reverse of SetText; the combo text becomes
    ''' Product_No.
    ''' </summary>
    Private Function GetText()
        Prod.Product_Data.Product_No = F05_Combo_seihin.Text
        Prod.Product_Data.kaisya_J = F05_Text_kaisya_J.Text
        Prod.Product_Data.kaisya_E = F05_Text_kaisya_E.Text
        Prod.Product_Data.bunrui_J = F05_Text_bunrui_J.Text
        Prod.Product_Data.bunrui_E = F05_Text_bunrui_E.Text
        Prod.Product_Data.katashiki_J = F05_Text_katashiki_J.Text
        Prod.Product_Data.katashiki_E = F05_Text_katashiki_E.Text
        Prod.Product_Data.touroku_no = F05_Text_Touroku_Bango.Text
        Prod.Product_Data.SeihinTani = F05_Text_SeihinTani.Text
        Prod.Product_Data.SeihinTani_E = F05_Text_SeihinTani_E.Text
        Prod.Product_Data.PSCNo = F05_CMB_PSCNo.Text

        ' UnformatedText is taken for the numeric fields, so what is stored is the unformatted
        ' text of the control, not its Value.
        Prod.Product_Data.seihinkg = F05_Text_seihinkg.UnformatedText
        Prod.Product_Data.housou = F05_Text_housou.UnformatedText
        Prod.Product_Data.zentai = F05_Text_zentai.UnformatedText
        Prod.Product_Data.genDB = F05_Text_genDB.Text
        Prod.Product_Data.tokuDB = F05_Text_tokuDB.Text

        Prod.Product_Data.PEAD_Grf_MkFlg = F05_PEAD_GRAF_FLG.Checked
    End Function

    ''' <summary>
    ''' Enables the inputs and loads the chosen product. It returns at once when the index is -1,
    ''' which ClearText, Cancel and delete set deliberately, so unselecting never triggers a load.
    ''' </summary>
    Private Sub F05_Combo_seihin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F05_Combo_seihin.SelectedIndexChanged
        Try
            'daily_fix 2004/06/08
            If F05_Combo_seihin.SelectedIndex = -1 Then Return
            F05_Button_kaisya.Enabled = True
            F05_Button_bunrui.Enabled = True
            F05_Button_katashiki.Enabled = True

            F05_Text_kaisya_J.Enabled = True
            F05_Text_bunrui_J.Enabled = True
            F05_Text_SeihinTani.Enabled = True
            F05_Text_SeihinTani_E.Enabled = True
            F05_Text_katashiki_J.Enabled = True
            F05_CMB_PSCNo.Enabled = True
            F05_Text_seihinkg.Enabled = True
            F05_Text_housou.Enabled = True
            F05_Text_zentai.Enabled = True
            F05_Text_kaisya_E.Enabled = True
            F05_Text_bunrui_E.Enabled = True
            F05_Text_katashiki_E.Enabled = True

            F05_Text_Touroku_Bango.Enabled = True

            F05_PEAD_GRAF_FLG.Enabled = True

            ' Product_Data is refilled from the database only when Load_DB_Data returns True. That
            ' product number becomes the Cancel target before SetText shows it.
            If Prod.Product_Data.Load_DB_Data(F05_Combo_seihin.Text) = True Then
                Cur_Product_No = Prod.Product_Data.Product_No
                Call SetText()
            End If

            ' A freshly loaded product counts as unmodified; SetText ran with handlers detached,
            ' so this also clears any earlier edit flag.
            EcoSysInfo.Koushin_Flg = False

        Catch ex As Exception
            EMsg.Eco_MsgBox_Cri(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Saves the form. It validates first, then, only if something was edited, registers a new
    ''' product or updates the selected one after checking for a duplicate form name, and finally
    ''' rebuilds the lists and the tree.
    ''' </summary>
    Private Sub F05_Button_touroku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F05_Button_touroku.Click
        Dim c, i As Integer
        Dim kaisha, katashiki As String
        Dim now_product As String
        Dim product As New ArrayList
        
        ' Clears red marks from a previous attempt so only the field failing now is highlighted.
        F05_Color_Init()
         
        ' The current number is kept before GetText overwrites Product_Data, so Cancel can still
        ' return to it.
        Cur_Product_No = Prod.Product_Data.Product_No
        Call GetText()
        ' Validation reports the first failing field through Seihin_Erorr_Flg. Each case below
        ' turns that field red, focuses it and stops the save.
        Prod.Seihin_Gaiyo_Input_Data_Check()

        ' The Touroku_Bango case matches the string "F05_Text_Touroku_Bango", while the other
        ' cases match shorter names such as "kaisya_J".
        Select Case Prod.Seihin_Erorr_Flg
            Case "kaisya_J"
            F05_Text_kaisya_J.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_kaisya_J.Focus()
            Exit Sub
            Case "bunrui_J"
            F05_Text_bunrui_J.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_bunrui_J.Focus()
            Exit Sub
            Case "katashiki_J"
            F05_Text_katashiki_J.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_katashiki_J.Focus()
            Exit Sub
            Case "F05_Text_Touroku_Bango"
            F05_Text_Touroku_Bango.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_Touroku_Bango.Focus()
            Exit Sub
            Case "SeihinTani"
            F05_Text_SeihinTani.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_SeihinTani.Focus()
            Exit Sub
            Case "SeihinTani_E"
            F05_Text_SeihinTani_E.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_SeihinTani_E.Focus()
            Exit Sub
            Case "PSCNo"
            F05_CMB_PSCNo.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_CMB_PSCNo.Focus()
            Exit Sub
            Case "seihinkg"
            F05_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_seihinkg.Focus()
            Exit Sub
            Case "housou"
            F05_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_housou.Focus()
            Exit Sub
            Case "zentai"
            F05_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_zentai.Focus()
            Exit Sub
            Case "kaisya_E"
            F05_Text_kaisya_E.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_kaisya_E.Focus()
            Exit Sub
            Case "bunrui_E"
            F05_Text_bunrui_E.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_bunrui_E.Focus()
            Exit Sub
            Case "katashiki_E"
            F05_Text_katashiki_E.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            F05_Text_katashiki_E.Focus()
            Exit Sub
        End Select

        ' Redisplays the validated values from Product_Data with handlers detached; for example,
        ' numeric text is shown again through Val.
        Call SetText()

        ' Nothing is saved unless Koushin_Flg was set by an edit since the last load or save.
        If EcoSysInfo.Koushin_Flg = True Then
            Dim Yn As DialogResult
            Dim s As String
            ' New product path: the form name in katashiki_J must not already be in the combo
            ' list.
            If sinki_nyuryoku_Flg = True Then
                Dim Find_Flg As Boolean
                Find_Flg = True

                ' Find_Flg starts True and turns False on a match. With items {"A-1","B-2"} and
                ' katashiki_J " B-2 ", Trim gives "B-2", the loop stops at index 1 and the
                ' duplicate message is shown.
                For c = 0 To (F05_Combo_seihin.Items.Count - 1)

                    If F05_Combo_seihin.Items.Item(c) = Trim(F05_Text_katashiki_J.Text) Then
                        Find_Flg = False
                        Exit For
                    End If

                Next c

                ' Find_Flg False means a duplicate was found; the field is marked and nothing is
                ' written.
                If Find_Flg <> True Then
                    F05_Text_katashiki_J.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
                    F05_Text_katashiki_J.Focus()
                    EMsg.Eco_MsgBox_Cri("入力した製品形式は既に存在します。")
                    '製品重複時の表示
                Else
                    '新規製品情報の登録
                    If EMsg.Eco_MsgBox_QueOKCan(Me, "入力データを登録します。よろしいですか？") = DialogResult.OK Then
                        ' After confirmation the record is inserted, the new name is added to the
                        ' combo at once, and Pattern_File_Copy is called with the new form name.
                        Prod.Product_Data.Add_DB_Data()
                        F05_Combo_seihin.Items.Add(F05_Text_katashiki_J.Text)

                        EcoSysInfo.Koushin_Flg = False
                        Prod.Pattern_File_Copy(F05_Text_katashiki_J.Text)

                        ' s keeps the new name so the combo can be pointed back to it after both
                        ' lists are rebuilt.
                        s = F05_Text_katashiki_J.Text
                        EcoSysInfo.Koushin_Flg = False
                        EMsg.Eco_MsgBox_Inf(Me, "登録しました。")

                        sinki_nyuryoku_Flg = False
                        ' Leaving new-entry mode and rebuilding the lists from Prod makes the
                        ' combo and PSC lists match the stored data.
                        F05_Combo_seihin.Items.Clear()
                        Prod.F01_Combo_seihin_List_Make()
                        If Prod.製品形式_ComboList.Length > 0 Then
                            F05_Combo_seihin.Items.AddRange(Prod.製品形式_ComboList)
                        End If

                        F05_CMB_PSCNo.Items.Clear()
                        Prod.F01_Combo_PSC_No_List_Make()

                        If Prod.Psc_NO_ComboList.Length > 0 Then
                            F05_CMB_PSCNo.Items.AddRange(Prod.Psc_NO_ComboList)
                        End If

                        ' Resetting RootPath rebuilds the tree, so the new product appears in it.
                        TreeFolderView.RootPath = ""

                        ' Setting the text back to the saved name lets the combo select the new
                        ' product.
                        F05_Combo_seihin.Text = s
                    End If
                End If
            Else
                ' Update path: same duplicate check, but the currently selected index is skipped,
                ' so keeping the product's own name is allowed. With "A-1" selected at index 0,
                ' saving "A-1" passes, while renaming it to "B-2" at index 1 is refused.
                Dim Find_Flg As Boolean
                Find_Flg = True

                For c = 0 To (F05_Combo_seihin.Items.Count - 1)
                    If F05_Combo_seihin.Items.Item(c) = Trim(F05_Text_katashiki_J.Text) And F05_Combo_seihin.SelectedIndex <> c Then
                        Find_Flg = False
                        Exit For
                    End If

                Next c

                If Find_Flg <> True Then
                    '入力した製品が既に存在した時の表示
                    F05_Text_katashiki_J.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
                    F05_Text_katashiki_J.Focus()
                    EMsg.Eco_MsgBox_Cri("入力した製品形式は既に存在します。")
                Else
                    '既存データの更新
                    If EMsg.Eco_MsgBox_QueOKCan(Me, "入力データを更新します。よろしいですか？") = DialogResult.OK Then
                        ' After confirmation the record is updated and both combo lists are
                        ' rebuilt from Prod.
                        Prod.Product_Data.Update_DB_Data(now_product)
                        Prod.F01_Combo_seihin_List_Make()

                        F05_Combo_seihin.Items.Clear()
                        If Prod.製品形式_ComboList.Length > 0 Then
                            F05_Combo_seihin.Items.AddRange(Prod.製品形式_ComboList)
                        End If
                        F05_CMB_PSCNo.Items.Clear()
                        Prod.F01_Combo_PSC_No_List_Make()

                        If Prod.Psc_NO_ComboList.Length > 0 Then
                            F05_CMB_PSCNo.Items.AddRange(Prod.Psc_NO_ComboList)
                        End If

                        ' When the form name changed, the User_Path folder is renamed from
                        ' now_product to the new name, but only if BRIMEFEN_Dir returns an empty
                        ' string for the new name's folder.
                        If now_product <> F05_Text_katashiki_J.Text Then
                            If BRIMEFEN_Dir(User_Path(Me.F05_Text_katashiki_J.Text), 16) = "" Then
                                Rename(User_Path(now_product), User_Path(Me.F05_Text_katashiki_J.Text))
                            End If
                        End If
                        EMsg.Eco_MsgBox_Inf(Me, "更新しました。")
                        F05_Combo_seihin.Text = Me.F05_Text_katashiki_J.Text

                        EcoSysInfo.Koushin_Flg = False
                        ' After an update, Keisan_Flg_Change(1) and Excel_Flg_Change(0) are
                        ' called. If the global G_Keisan_Seihin_NO matches this product's Gai_No,
                        ' it is reset to -1.
                        Call Prod.Product_Data.Keisan_Flg_Change(1)
                        Call Prod.Excel_Flg_Change(0)
                        If EcoSysInfo.G_Keisan_Seihin_NO = Prod.Product_Data.Gai_No Then
                            EcoSysInfo.G_Keisan_Seihin_NO = -1
                        End If
                    End If
                End If
            End If
            ' The tree is cleared and rebuilt with its Change handler removed. The handler is back
            ' before Path is set, unlike in SetText, so selecting the saved product's node may
            ' reach TreeFolderView_Changed.
            RemoveHandler TreeFolderView.Change, AddressOf TreeFolderView_Changed

            F05製品選択TreeView.Nodes.Clear()
            TreeFolderView.RootPath = ""

            AddHandler TreeFolderView.Change, AddressOf TreeFolderView_Changed

            TreeFolderView.Path = Prod.Product_Data.Product_No
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected product under a new form name entered in the F15 dialog, then rebuilds
    ''' the lists and the tree.
    ''' </summary>
    Private Sub F05_Button_copy_katashiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F05_Button_copy_katashiki.Click
        Dim Dlg As F15_製品形式入力
        Dim c As Integer
        Dim save_descr As String = ""
        Dim product As New ArrayList

        ' A product must be selected; the dialog starts with its name.
        If F05_Combo_seihin.SelectedIndex = -1 Then
            EMsg.Eco_MsgBox_Cri("コピーする製品形式を選択してください。")
            Exit Sub
        End If
        ' The dialog is created fresh on every click and disposed at the end, because a form shown
        ' with ShowDialog is hidden, not disposed, when it closes.
        If Dlg Is Nothing OrElse Dlg.IsDisposed = True Then Dlg = New F15_製品形式入力
        Dlg.F15_Text_1.Text = Me.F05_Combo_seihin.Text
        Dlg.ShowDialog(Me)
        If Dlg.Close_Type = "Ok_Button" Then
            save_descr = Dlg.F15_Text_1.Text
            ' Lists are refreshed only when F05_Seihin_Copy_Check returns 0. The combo is pointed
            ' at the new name only if the rebuilt list has entries.
            If Prod.F05_Seihin_Copy_Check(save_descr) = 0 Then
                Call Prod.F01_Combo_seihin_List_Make()

                F05_Combo_seihin.Items.Clear()
                ' BeginUpdate and EndUpdate stop the tree repainting while it is cleared and its
                ' root reset.
                F05製品選択TreeView.BeginUpdate()
                F05製品選択TreeView.Nodes.Clear()
                TreeFolderView.RootPath = ""
                F05製品選択TreeView.EndUpdate()
                If Prod.製品形式_ComboList.Length > 0 Then
                    F05_Combo_seihin.Items.AddRange(Prod.製品形式_ComboList)
                    F05_Combo_seihin.Text = save_descr
                End If
                F05_CMB_PSCNo.Items.Clear()
                Call Prod.F01_Combo_PSC_No_List_Make()

                If Prod.Psc_NO_ComboList.Length > 0 Then
                    F05_CMB_PSCNo.Items.AddRange(Prod.Psc_NO_ComboList)
                End If

            End If
        End If
        Dlg.Dispose()
    End Sub
    ''' <summary>
    ''' Hides the owner on every activation, so only this screen is visible. On the first activation
    ''' only, it shows a guidance message and briefly sets TopMost to bring the window in front.
    ''' </summary>
    Private Sub F05_製品概要_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not Owner Is Nothing AndAlso Not Owner.IsDisposed Then Owner.Hide()
        If fst_call_flg = 0 Then
            fst_call_flg = 1
            EMsg.Eco_MsgBox_Inf(Me, "製品選択、新規製品情報追加、製品情報の更新を行います。")
            ' DoEvents after each TopMost change lets the window process the change before the
            ' flag is cleared again.
            Me.TopMost = True
            System.Windows.Forms.Application.DoEvents()
            Me.TopMost = False
            System.Windows.Forms.Application.DoEvents()
        End If
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Switches to new-entry mode: blanks the fields, enables the inputs and the register button,
    ''' and puts focus on the company field.
    ''' </summary>
    Private Sub F05_Button_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F05_Button_new.Click
        Dim product As New ArrayList
        sinki_nyuryoku_Flg = True
        ' ClearText detaches the handlers while blanking, so Koushin_Flg is not set here; register
        ' saves only after the user types something.
        Call Me.ClearText()

        F05_Button_kaisya.Enabled = True
        F05_Button_bunrui.Enabled = True
        F05_Button_katashiki.Enabled = True

        F05_Text_kaisya_J.Enabled = True
        F05_Text_bunrui_J.Enabled = True
        F05_Text_SeihinTani.Enabled = True
        F05_Text_SeihinTani_E.Enabled = True
        F05_Text_katashiki_J.Enabled = True
        F05_CMB_PSCNo.Enabled = True
        F05_Text_seihinkg.Enabled = True
        F05_Text_housou.Enabled = True
        F05_Text_zentai.Enabled = True
        F05_Text_kaisya_E.Enabled = True
        F05_Text_bunrui_E.Enabled = True
        F05_Text_katashiki_E.Enabled = True

        F05_Text_Touroku_Bango.Enabled = True

        F05_PEAD_GRAF_FLG.Enabled = True
        F05_Button_touroku.Enabled = True

        F05_Text_kaisya_J.Focus()

        ' Copies the blank form into Product_Data, so the previously loaded product's values are
        ' no longer held there.
        Call GetText()

    End Sub

    ''' <summary>
    ''' Deletes the current product after two confirmations, then resets the tree, the fields,
    ''' Product_Data and both lists.
    ''' </summary>
    Private Sub F05_Button_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F05_Button_delete.Click
        
        Dim C16 As New C16_データ保守_削除()

        Dim c As Integer
        Dim product As New ArrayList

        c = EMsg.Eco_MsgBox_Que(Me, "製品情報「" + Prod.Product_Data.Product_No + "」を削除してよろしいですか?")
        ' Each question proceeds only when Eco_MsgBox_Que returns 6; any other answer leaves the
        ' data untouched.
        If c = 6 Then
            'データの削除実行
            If EMsg.Eco_MsgBox_Que(Me, "データが削除されます。よろしいですか？") = 6 Then
                ' The record is deleted through C16 by product number before the screen is reset.
                Call C16.製品データ_削除(Prod.Product_Data.Product_No)
                F05製品選択TreeView.BeginUpdate()
                F05製品選択TreeView.Nodes.Clear()
                TreeFolderView.RootPath = ""
                F05製品選択TreeView.EndUpdate()
                ' The combo is unselected first, so the selection handler returns without loading
                ' anything while the fields are cleared.
                F05_Combo_seihin.SelectedIndex = -1
                Call ClearText()
                ' GetText after ClearText empties Product_Data, so it no longer holds the deleted
                ' product.
                Call GetText()
                Prod.F01_Combo_seihin_List_Make()
                F05_Combo_seihin.Items.Clear()
                If Prod.製品形式_ComboList.Length > 0 Then
                    F05_Combo_seihin.Items.AddRange(Prod.製品形式_ComboList)
                End If
                F05_CMB_PSCNo.Items.Clear()
                Call Prod.F01_Combo_PSC_No_List_Make()
                If Prod.Psc_NO_ComboList.Length > 0 Then
                    F05_CMB_PSCNo.Items.AddRange(Prod.Psc_NO_ComboList)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves new-entry mode and reloads the last loaded product, dropping unsaved edits.
    ''' </summary>
    Private Sub F05_Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F05_Button_Cancel.Click
        sinki_nyuryoku_Flg = False
        ' Unselecting before setting the text makes the selection index actually change, so the
        ' selection handler reloads the record even when the same product was already selected.
        F05_Combo_seihin.SelectedIndex = -1
        F05_Combo_seihin.Text = Me.Cur_Product_No
        Call F05_Color_Init()

    End Sub

    ''' <summary>
    ''' Edits the Japanese and English company names together in the F19 dialog; the fields change
    ''' only when it closes with "Ok_Button".
    ''' </summary>
    Private Sub F05_Button_kaisya_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F05_Button_kaisya.Click
        Dim Dlg As F19_製品概要入力補助
        Try
            If Dlg Is Nothing OrElse Dlg.IsDisposed = True Then Dlg = New F19_製品概要入力補助
            Dlg.F19_Label.Text = "エコリーフ作成事業者名"
            Dlg.F19_Text_Jap.Text = Me.F05_Text_kaisya_J.Text
            Dlg.F19_Text_Eng.Text = Me.F05_Text_kaisya_E.Text
            ' The dialog fields allow up to 255 characters for company and category names.
            Dlg.F19_Text_Jap.MaxLength = 255
            Dlg.F19_Text_Eng.MaxLength = 255
            Dlg.ShowDialog(Me)
            If Dlg.Close_Type = "Ok_Button" Then
                Me.F05_Text_kaisya_J.Text = Dlg.F19_Text_Jap.Text
                Me.F05_Text_kaisya_E.Text = Dlg.F19_Text_Eng.Text
            End If
            Dlg.Dispose()
        Catch ex As Exception
            EMsg.Eco_MsgBox_Cri(ex.ToString)
            ' An error in the dialog is shown and then ends the UI thread's message loop.
            System.Windows.Forms.Application.ExitThread()
        End Try
    End Sub

    ''' <summary>
    ''' Same dialog flow as the company button, for the category names.
    ''' </summary>
    Private Sub F05_Button_bunrui_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F05_Button_bunrui.Click
        Dim Dlg As F19_製品概要入力補助
        Try
            If Dlg Is Nothing OrElse Dlg.IsDisposed = True Then Dlg = New F19_製品概要入力補助
            Dlg.F19_Label.Text = "製品分類名"
            Dlg.F19_Text_Jap.Text = Me.F05_Text_bunrui_J.Text
            Dlg.F19_Text_Eng.Text = Me.F05_Text_bunrui_E.Text
            Dlg.F19_Text_Jap.MaxLength = 255
            Dlg.F19_Text_Eng.MaxLength = 255
            Dlg.ShowDialog(Me)
            If Dlg.Close_Type = "Ok_Button" Then
                Me.F05_Text_bunrui_J.Text = Dlg.F19_Text_Jap.Text
                Me.F05_Text_bunrui_E.Text = Dlg.F19_Text_Eng.Text
            End If
            Dlg.Dispose()
        Catch ex As Exception
            EMsg.Eco_MsgBox_Cri(ex.ToString)
            System.Windows.Forms.Application.ExitThread()
        End Try
    End Sub

    ''' <summary>
    ''' Same dialog flow, for the Japanese and English form names.
    ''' </summary>
    Private Sub F05_Button_katashiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F05_Button_katashiki.Click
        Dim Dlg As F19_製品概要入力補助
        Try
            If Dlg Is Nothing OrElse Dlg.IsDisposed = True Then Dlg = New F19_製品概要入力補助
            Dlg.F19_Label.Text = "製品形式"
            Dlg.F19_Text_Jap.Text = Me.F05_Text_katashiki_J.Text
            Dlg.F19_Text_Eng.Text = Me.F05_Text_katashiki_E.Text
            ' Form names are limited to 128 characters, shorter than the 255 used for company and
            ' category names.
            Dlg.F19_Text_Jap.MaxLength = 128
            Dlg.F19_Text_Eng.MaxLength = 128
            Dlg.ShowDialog(Me)
            If Dlg.Close_Type = "Ok_Button" Then
                Me.F05_Text_katashiki_J.Text = Dlg.F19_Text_Jap.Text
                Me.F05_Text_katashiki_E.Text = Dlg.F19_Text_Eng.Text
            End If
            Dlg.Dispose()
        Catch ex As Exception
            EMsg.Eco_MsgBox_Cri(ex.ToString)
            System.Windows.Forms.Application.ExitThread()
        End Try
    End Sub

    ''' <summary>
    ''' Any edit marks the record as modified and clears red error marks.
    ''' </summary>
    Private Sub Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EcoSysInfo.Koushin_Flg = True
        Call F05_Color_Init()
    End Sub

    Private Sub Text_Focus_in(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.Name
            Case "F05_Text_kaisya_J"
            Case "F05_Text_bunrui_J"
            Case "F05_Text_SeihinTani"
            Case "F05_Text_SeihinTani_E"
            Case "F05_Text_katashiki_J"
            Case "F05_CMB_PSCNo"
            Case "F05_Text_seihinkg"
            Case "F05_Text_housou"
            Case "F05_Text_zentai"
            Case "F05_Text_kaisya_E"
            Case "F05_Text_bunrui_E"
            Case "F05_Text_katashiki_E"
            Case "F05_PEAD_GRAF_FLG"

        End Select
    End Sub

    ''' <summary>
    ''' Checks a field when focus leaves it. Only katashiki_J and the three numeric fields have
    ''' checks; a failing field turns red and takes the focus back.
    ''' </summary>
    Private Sub Text_Focus_out(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.Name
            Case "F05_Text_kaisya_J"
            Case "F05_Text_bunrui_J"
            Case "F05_Text_SeihinTani"
            Case "F05_Text_SeihinTani_E"
            Case "F05_Text_katashiki_J"
            ' A non-empty form name must pass EcoChrLimit.Seihin_Name_Check; an empty one is not
            ' checked here.
            If F05_Text_katashiki_J.Text <> "" Then
                If Not EcoChrLimit.Seihin_Name_Check(F05_Text_katashiki_J.Text, True) Then
                    F05_Text_katashiki_J.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
                    F05_Text_katashiki_J.Focus()
                End If
            End If
            Case "F05_CMB_PSCNo"
            Case "F05_Text_seihinkg"
            ' An empty numeric field is accepted; non-numeric text such as "abc" shows an error.
            If F05_Text_seihinkg.UnformatedText() <> "" Then
                If Not IsNumeric(F05_Text_seihinkg.UnformatedText()) Then
                    EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                    F05_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
                    F05_Text_seihinkg.Focus()
                Else
                    ' The range test rejects values below -4.94065645841247E-324 or above
                    ' 1.79769313486231E+308. For example, "-1" is numeric, but CDbl gives -1,
                    ' which is below the lower bound, so the field is marked; "0" and "2.5" pass.
                    If ((CDbl(F05_Text_seihinkg.UnformatedText()) < -4.94065645841247E-324) Or (CDbl(F05_Text_seihinkg.UnformatedText()) > 1.79769313486231E+308)) Then
                        EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                        F05_Text_seihinkg.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
                        F05_Text_seihinkg.Focus()
                    End If
                End If
            End If
            Case "F05_Text_housou"
            If F05_Text_housou.UnformatedText() <> "" Then
                If Not IsNumeric(F05_Text_housou.UnformatedText()) Then
                    EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                    F05_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
                    F05_Text_housou.Focus()
                Else
                    If ((CDbl(F05_Text_housou.UnformatedText()) < -4.94065645841247E-324) Or (CDbl(F05_Text_housou.UnformatedText()) > 1.79769313486231E+308)) Then
                        EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                        F05_Text_housou.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
                        F05_Text_housou.Focus()
                    End If
                End If
            End If
            Case "F05_Text_zentai"
            If F05_Text_zentai.UnformatedText() <> "" Then
                If Not IsNumeric(F05_Text_zentai.UnformatedText()) Then
                    EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                    F05_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
                    F05_Text_zentai.Focus()
                Else
                    If ((CDbl(F05_Text_zentai.UnformatedText()) < -4.94065645841247E-324) Or (CDbl(F05_Text_zentai.UnformatedText()) > 1.79769313486231E+308)) Then
                        EMsg.Eco_MsgBox_Cri("数値入力項目の値が不正です。")
                        F05_Text_zentai.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
                        F05_Text_zentai.Focus()
                    End If
                End If
            End If
            Case "F05_Text_kaisya_E"
            Case "F05_Text_bunrui_E"
            Case "F05_Text_katashiki_E"
            Case "F05_PEAD_GRAF_FLG"

        End Select
    End Sub
    ''' <summary>
    ''' Toggling the checkbox marks the record as modified, but unlike Text_Change it does not clear
    ''' the red marks.
    ''' </summary>
    Private Sub Checked_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EcoSysInfo.Koushin_Flg = True
    End Sub
End Class
