' Takes one analysis item and a progress form through the full table-building run for a product.
' The item, and the one shared Table計算 instance, are handed to this class and to all nine
' calculation-table objects. Category and stage numbers are then looked up, and the table and
' sheet steps run in a fixed order. Impact-assessment results are added only after the base
' T810–T860 sheet tables exist, and T9XX additions run last. The return value is 0 whenever the
' method returns normally.
Option Strict Off
Option Explicit On
Partial Public Class C07_解析用データ計算
	
	'ｽﾃｰｼﾞNO
	
    Public Function 計算処理_Button処理(ByVal 解析情報 As C07_解析項目) As Integer
        計算処理_Button処理 = 0
		
        'クラス変数に保存
        Product_Data = 解析情報
		
		' Every calculation-table object gets the same analysis item and the same Table計算
		' instance, so all of them work on one shared state; this must happen before any
		' table-creation step below.
		Table計算.Product_Data = 解析情報
		計算Table_0.Product_Data = 解析情報
		計算Table_1.Product_Data = 解析情報
		計算Table_2.Product_Data = 解析情報
		計算Table_3.Product_Data = 解析情報
		計算Table_4.Product_Data = 解析情報
		計算Table_5.Product_Data = 解析情報
		計算Table_6.Product_Data = 解析情報
		計算Table_7.Product_Data = 解析情報
		計算Table_8.Product_Data = 解析情報
		
		計算Table_0.Table計算 = Table計算
		計算Table_1.Table計算 = Table計算
		計算Table_2.Table計算 = Table計算
		計算Table_3.Table計算 = Table計算
		計算Table_4.Table計算 = Table計算
		計算Table_5.Table計算 = Table計算
		計算Table_6.Table計算 = Table計算
		計算Table_7.Table計算 = Table計算
		計算Table_8.Table計算 = Table計算
		
		' The progress range is 0–100 with step 1, and the value is moved to 100 only after the
		' last step.
		Prog.MainMsg = "ただいま処理中です。しばらくお待ちください。"
		Prog.SubMsg = ""
		Prog.ProgressMsg = ""
		Prog.ProgressMin = 0
		Prog.ProgressMax = 100
		Prog.ProgressValue = 0
		Prog.ProgressStep = 1
		
		'Progの起動
		Prog.Show()
		Try
		' DoEvents lets the newly shown progress form paint before the long-running steps start.
		System.Windows.Forms.Application.DoEvents()
		
		'データ区分取り出し
		処理経過表示更新("データ区分取り出し")
        ' The category and stage numbers are fetched once here and stored in fields, ahead of
        ' every table-creation step below.
        Syouhi_NO = Table計算.Data_Kubun_Get("消費")
        Haisyutsu_NO = Table計算.Data_Kubun_Get("排出")
        Syori_NO = Table計算.Data_Kubun_Get("処理")
        Jouken_NO = Table計算.Data_Kubun_Get("条件")
        Koujo_NO = Table計算.Data_Kubun_Get("控除")
		
        Keijou_NO_Zairyo = Table計算.Keijou_Stage_Get("素材製造") 'ｽﾃｰｼﾞNO取得
        Keijou_NO_Seihin = Table計算.Keijou_Stage_Get("製品製造")
        Keijou_NO_Butsuryu = Table計算.Keijou_Stage_Get("物流")
        Keijou_NO_Shiyou = Table計算.Keijou_Stage_Get("使用")
        Keijou_NO_Haiki = Table計算.Keijou_Stage_Get("廃棄・リサイクル")


        処理経過表示更新("T001_管理情報テーブル作成")
        計算Table_0.T001_Table_Create()

        製品用テーブル作成()
		サイト用テーブル作成()
		ステージ用テーブル作成()
		
		LCI計算書シート作成()
		LCIA計算書シート作成()
		
        処理経過表示更新("T050_コメント情報～T065_コメント情報テーブル作成") '091130追加
        計算Table_0.T050_065_Table_Create()
		
        製品ﾃﾞｰﾀｼｰﾄ_製品_材料テーブル作成()
		製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_消費テーブル作成()
		製品ﾃﾞｰﾀｼｰﾄ_ｻｲﾄ_排出テーブル作成()
		製品ﾃﾞｰﾀｼｰﾄ_物流テーブル作成()
		製品ﾃﾞｰﾀｼｰﾄ_使用_本体テーブル作成()
		製品ﾃﾞｰﾀｼｰﾄ_使用_消耗品テーブル作成()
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
		
        ' Runs after every T8xx table has received its impact-assessment results.
        Table計算.T9XX_Table_Add()
 
		Prog.ProgressValue = 100
		System.Windows.Forms.Application.DoEvents()
		Finally
		' Runs whether the steps succeed or throw, so the progress form is always hidden and
		' closed.
		Prog.Hide()
		Prog.Close()
		End Try

        ' This line is reached only if no step threw, because an exception propagates after
        ' Finally. CInt throws if Prod_No is not numeric text.
        Publication.EcoSysInfo.G_Keisan_Seihin_NO = CInt(Product_Data.Prod_No)
	End Function
End Class
