' Runs the full recalculation for the current product as one fixed sequence. It first gives the
' same Product_Data to every table calculator. It then shows a progress dialog and looks up
' category and stage numbers. Next it builds the common, product, site, stage, calculation-sheet,
' comment and product-data-sheet tables, then the T810–T860 tables. Characterization factors are
' added to T021 before the impact results go into T810–T860, and T9XX comes last. Finally it
' clears the recalculation flag, closes the dialog and records which product was calculated.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class C06_リサイクル用データ計算


	'—————————————————————————————
	'　機能：自動リサイクル用データ処理		
	'　戻値：なし					
	'—————————————————————————————
	Public Function 計算処理_Button処理() As Integer

		'テーブル計算クラスに現在の製品概要情報を渡す
		Table計算.Product_Data = Product_Data
		計算Table_0.Product_Data = Product_Data
		計算Table_1.Product_Data = Product_Data
		計算Table_2.Product_Data = Product_Data
		計算Table_3.Product_Data = Product_Data
		計算Table_4.Product_Data = Product_Data
		計算Table_5.Product_Data = Product_Data
		計算Table_6.Product_Data = Product_Data
		計算Table_7.Product_Data = Product_Data
		計算Table_8.Product_Data = Product_Data
		
		' The dialog runs on a 0–100 scale starting at 0, with an empty sub-message and progress
		' text, before the first step message is shown.
		Prog.MainMsg = "ただいま処理中です。しばらくお待ちください。"
		Prog.SubMsg = ""
		Prog.ProgressMsg = ""
		Prog.ProgressMin = 0
		Prog.ProgressMax = 100
		Prog.ProgressValue = 0
		Prog.ProgressStep = 1
		Prog.Show()
		' Processes pending window messages so the dialog paints before the long synchronous table
		' work blocks the UI thread.
		System.Windows.Forms.Application.DoEvents()
		
		'製品概要画面情報の各テーブルNO初期設定
		
		'区分取り出し
        処理経過表示更新("データ区分取り出し")
		' Category numbers are looked up by their label and kept in class-level fields, all set
		' before any table is built.
		Syouhi_NO = Table計算.Data_Kubun_Get("消費")
        Haisyutsu_NO = Table計算.Data_Kubun_Get("排出")
        Syori_NO = Table計算.Data_Kubun_Get("処理")
        Jouken_NO = Table計算.Data_Kubun_Get("条件")
        Koujo_NO = Table計算.Data_Kubun_Get("控除")

        'フェイズ取り出し
        Keijou_NO_Zairyo = Table計算.Keijou_Stage_Get("素材製造") '素材製造
        ' Life-cycle stage numbers are looked up the same way, one per phase label, also before
        ' any table creation.
        Keijou_NO_Seihin = Table計算.Keijou_Stage_Get("製品製造") '製品製造
        Keijou_NO_Butsuryu = Table計算.Keijou_Stage_Get("物流") '物流
        Keijou_NO_Shiyou = Table計算.Keijou_Stage_Get("使用") '使用
        Keijou_NO_Haiki = Table計算.Keijou_Stage_Get("廃棄・リサイクル") '廃棄・リサイクル
		
		'共通情報を設定する
        処理経過表示更新("T001_管理情報テーブル作成")
		計算Table_0.T001_Table_Create()
		
		製品用テーブル作成()
		
		サイト用テーブル作成()
		
		ステージ用テーブル作成()
		
		' The LCI sheet is built after the product, site and stage tables, and the LCIA sheet
		' follows it.
		LCI計算書シート作成()
		
		LCIA計算書シート作成()
		
		'T050～T065コメント情報テーブルを作る
		'コメント情報を追加する
        処理経過表示更新("T050_コメント情報～T065_コメント情報テーブル作成")
		計算Table_0.T050_065_Table_Create()
		
		'T2010～T2100製品データシート_材料なし生成
		製品ﾃﾞｰﾀｼｰﾄ_製品_材料テーブル作成()
		
		'T2110～T2190製品データシート_消費なし生成
		製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル作成()
		
		'T2210～T2290製品データシート_排出なし生成
		製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成()
		
		'T2310～T2390製品データシート_物流なし生成
		製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成()
		
		'T2610～T2690製品データシート_使用_本体なし生成
		製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成()
		
		'T2710～T2790製品データシート_使用_消耗品なし生成
		製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成()
		
		'T2610～T2690製品データシート_廃棄なし生成
		製品ﾃﾞｰﾀｼｰﾄ_廃棄テーブル作成()
		
        処理経過表示更新("T531データよりT810_PEIDSｼｰﾄ_素材データ作成")
		計算Table_8.T810_Table_Create()
		
        処理経過表示更新("T532データよりT820_PEIDSｼｰﾄ_製品データ作成")
		計算Table_8.T820_Table_Create()
		
        処理経過表示更新("T533データよりT830_PEIDSｼｰﾄ_物流データ作成")
		計算Table_8.T830_Table_Create()
		
        処理経過表示更新("T534データよりT840_PEIDSｼｰﾄ_使用データ作成")
		計算Table_8.T840_Table_Create()
		
        処理経過表示更新("TT535データよりT850_PEIDSｼｰﾄ_廃棄データ作成")
		計算Table_8.T850_Table_Create()
		
        処理経過表示更新("T860_PEIDSｼｰﾄ_リサイクル効果データ作成")
		計算Table_8.T860_Table_Create()
		
		'特性化テーブルから環境負荷項目、単位、ライフサイクルフェイズ毎の特性化係数を読み込み、T021テーブルに追加する
        処理経過表示更新("T021に特性化係数（インパクト評価）のデータを追加")
		計算Table_0.T021_Table_Add()

        処理経過表示更新("インパクト評価の計算結果をT810テーブルに追加")
		計算Table_8.T810_Table_Add()
		
        処理経過表示更新("インパクト評価の計算結果をT820テーブルに追加")
		計算Table_8.T820_Table_Add()

        処理経過表示更新("インパクト評価の計算結果をT830テーブルに追加")
		計算Table_8.T830_Table_Add()

        処理経過表示更新("インパクト評価の計算結果をT840テーブルに追加")
		計算Table_8.T840_Table_Add()

        処理経過表示更新("インパクト評価の計算結果をT850テーブルに追加")
		計算Table_8.T850_Table_Add()

		計算Table_8.T860_Table_Add()

		'基本シート計算Tableの計算
		Table計算.T9XX_Table_Add()
		
		' Progress is set to 100 once at the end, whatever value the earlier steps reached.
		Prog.ProgressValue = 100
		System.Windows.Forms.Application.DoEvents()
		
		'再計算フラグを元に戻す
		Product_Data.Keisan_Flg_Change(0)
		' The dialog is hidden, then closed, only after the recalculation flag has been reset.
		Prog.Hide()
		Prog.Close()
		
		' Records the just-calculated product's number, converted with CInt, in the shared system
		' info.
		Publication.EcoSysInfo.G_Keisan_Seihin_NO = CInt(Product_Data.Gai_No)
	End Function
End Class
