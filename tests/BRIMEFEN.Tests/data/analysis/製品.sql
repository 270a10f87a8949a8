-- A product with two sub-assemblies (部組), as F05 and the F03 pages store it, all sheets saved complete (中間保存フラグ 1):
-- 本体 has a product sheet (素材製造) with 3 kg of 普通鋼; 付属品 has a product sheet with 2 kg of 普通鋼 and a site sheet
-- (製品製造) with 4 kWh of 商用電力 per unit. Keys are those that F17 imports from the JEMAI test workbooks. One statement per line.
INSERT INTO TT_製品概要 (製品分類NO,作成事業者名日本語,作成事業者名英語,製品分類名日本語,製品分類名英語,製品形式日本語,製品形式英語,登録番号,製品単位,製品単位英語,製品kg,包装他kg,全体kg,原単位DB,特性化係数DB,計算フラグ,EXCELフラグ,PEADシートグラフ生成フラグ) VALUES (1,'試験工業','Test Co.','試験機','Tester','解析試験機','AnalysisTester','A-001','台','unit',5,0,5,'100401','100401',0,0,0)
INSERT INTO TT_部組管理 (製品分類No,部組名称,部組No) VALUES (1,'本体',1)
INSERT INTO TT_部組管理 (製品分類No,部組名称,部組No) VALUES (1,'付属品',2)
INSERT INTO TT_製品用シート (製品分類NO,製品用シート名称NO,製品用シート名称,部組NO,計上ステージNO,実施者名,新規シートフラグ,中間保存フラグ,影響種別) VALUES (1,1,'本体部品',1,1,'試験',1,1,'直接')
INSERT INTO TT_製品用シート_構成部品 (製品分類NO,製品用シート名称NO,行番号,ユニット名称,部品名称,部品形態NO,材質,質量,代表加工形態キー,組立形態キー) VALUES (1,1,1,'筐体','カバー',1,'鉄',3,'','')
INSERT INTO TT_製品用シート_製品DS項目 (製品分類NO,製品用シート名称NO,シーケンスNO,製品DS項目日本語,製品DS項目英語,区分,製品DS項目キー) VALUES (1,1,1,'普通鋼','Ordinary steel',0,'0001-0001-0001')
INSERT INTO TT_製品用シート_重量 (製品分類NO,製品用シート名称NO,構成部品NO,製品DS項目NO,重量) VALUES (1,1,1,1,3)
INSERT INTO TT_製品用シート (製品分類NO,製品用シート名称NO,製品用シート名称,部組NO,計上ステージNO,実施者名,新規シートフラグ,中間保存フラグ,影響種別) VALUES (1,2,'付属部品',2,1,'試験',1,1,'直接')
INSERT INTO TT_製品用シート_構成部品 (製品分類NO,製品用シート名称NO,行番号,ユニット名称,部品名称,部品形態NO,材質,質量,代表加工形態キー,組立形態キー) VALUES (1,2,1,'付属','金具',1,'鉄',2,'','')
INSERT INTO TT_製品用シート_製品DS項目 (製品分類NO,製品用シート名称NO,シーケンスNO,製品DS項目日本語,製品DS項目英語,区分,製品DS項目キー) VALUES (1,2,1,'普通鋼','Ordinary steel',0,'0001-0001-0001')
INSERT INTO TT_製品用シート_重量 (製品分類NO,製品用シート名称NO,構成部品NO,製品DS項目NO,重量) VALUES (1,2,1,1,2)
INSERT INTO TT_サイト用シート (製品分類NO,サイト用シート名称NO,サイト用シート名称,部組NO,影響種別,計上ステージNO,実施者名,新規シートフラグ,中間保存フラグ) VALUES (1,1,'組立工場',2,'直接',2,'試験',1,1)
INSERT INTO TT_サイト用シート_サイト消耗品 (製品分類NO,サイト用シート名称NO,行番号,サイト消耗品分類NO,区分,名称項目キー,量,期間月,月,台,配分選択NO) VALUES (1,1,1,1,0,'0001-0002-0001',1200,12,12,4,1)
