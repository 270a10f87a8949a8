' Loads TM_原単位選択, TM_特性化係数選択 and TM_インベントリ into static read-only recordsets on construction and
' keeps them open for the object's lifetime. Each table is indexed by its key column in a
' Hashtable that maps key to row position. Every lookup finds the stored position, moves that
' recordset's shared cursor there from the first row, and reads fields by name or ordinal. Because
' the cursor is shared, each read repositions first. 区分 picks the table: 0 for 原単位, 1 for 特性化, 2
' for インベ.
Option Strict Off
Option Explicit On

Imports ADODB
Public Class C06_計算マスタデータ管理

    ''' <summary>
    ''' Opened once in New and not closed in this class; every method below reads through these
    ''' cursors.
    ''' </summary>
    Dim 原単位_RST, 特性化_RST, インベ_RST As Recordset

    'キーをインデックスとするカーソル位置参照テーブル
    Private 原単位_Key As New Hashtable
    Private 特性化_Key As New Hashtable
    Private インベ_Key As New Hashtable
    '
    '計算マスタデータ管理クラス
    Public Sub New()
        Dim SQL As String
        'データ取得
        'コードテーブル名称マスタより該当データを取得
        SQL = "SELECT * From TM_原単位選択"           'SQL文の設定
        原単位_RST = New Recordset
        原単位_RST.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        原単位_Key.Clear()
        ' The loop visits every row once, so the Hashtable holds all keys before any lookup.
        ' Afterwards the cursor sits at EOF until a method moves it.
        Do Until 原単位_RST.EOF
            原単位_Key(原単位_RST.Fields("原単位キー").Value) = 原単位_RST.AbsolutePosition
            原単位_RST.MoveNext()
        Loop

        SQL = "SELECT * From TM_特性化係数選択"           'SQL文の設定
        特性化_RST = New Recordset
        特性化_RST.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        特性化_Key.Clear()
        Do Until 特性化_RST.EOF
            特性化_Key(特性化_RST.Fields("特性化係数キー").Value) = 特性化_RST.AbsolutePosition
            特性化_RST.MoveNext()
        Loop

        SQL = "SELECT * From TM_インベントリ"           'SQL文の設定
        インベ_RST = New Recordset
        インベ_RST.Open(SQL, EcoMDB.Conect, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, CommandTypeEnum.adCmdText)

        インベ_Key.Clear()
        Do Until インベ_RST.EOF
            インベ_Key(インベ_RST.Fields("インベントリキー").Value) = インベ_RST.AbsolutePosition
            インベ_RST.MoveNext()
        Loop
    End Sub
    '
    '区分,キーに対応したアイテムデータを計算マスタデータより配列で取得する
    '戻値　アイテムデータ
    '引数１　計算マスタデータの区分
    '引数２　計算マスタデータキー
    '引数３　取得計算マスタデータアイテム名称
    Public Function GetItem(ByVal 区分 As Integer, ByVal Key As String, ByVal ItemNames() As String) As String()
        Dim c As Integer
        Dim w_Item() As String = Nothing
        'データ取得
        If 区分 = 0 Then
            ' A missing key reads as Nothing from the Hashtable, so the read is skipped and the
            ' function returns Nothing; the same happens for a 区分 outside 0 to 2. Move(pos - 1,
            ' adBookmarkFirst) lands on the stored row; for example, position 3 moves two rows
            ' past the first.
            If IsNothing(原単位_Key(Key)) = False Then
                原単位_RST.Move(原単位_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
                ' The result has one slot per requested field name, in the same order.
                ReDim w_Item(UBound(ItemNames))
                For c = 0 To UBound(ItemNames)
                    w_Item(c) = 原単位_RST.Fields(ItemNames(c)).Value
                Next
            End If
        ElseIf 区分 = 1 Then
            If IsNothing(特性化_Key(Key)) = False Then
                特性化_RST.Move(特性化_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
                ReDim w_Item(UBound(ItemNames))
                For c = 0 To UBound(ItemNames)
                    w_Item(c) = 特性化_RST.Fields(ItemNames(c)).Value
                Next
            End If
        ElseIf 区分 = 2 Then
            If IsNothing(インベ_Key(Key)) = False Then
                インベ_RST.Move(インベ_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
                ReDim w_Item(UBound(ItemNames))
                For c = 0 To UBound(ItemNames)
                    w_Item(c) = インベ_RST.Fields(ItemNames(c)).Value
                Next
            End If
        End If
        Return w_Item
    End Function
    ''' <summary>
    ''' Returns 区分 when the key exists in the selected table. For 区分 2 it returns -2 when the row's
    ''' リサイクルリユースフラグ is "1". An unknown key or 区分 leaves the Integer result at its default of 0.
    ''' </summary>
    Public Function 区分Change(ByVal 区分 As Integer, ByVal Key As String) As Integer
        'データ取得
        If 区分 = 0 Then
            If IsNothing(原単位_Key(Key)) = False Then
                区分Change = 区分
            End If
        ElseIf 区分 = 1 Then
            If IsNothing(特性化_Key(Key)) = False Then
                区分Change = 区分
            End If
        ElseIf 区分 = 2 Then
            If IsNothing(インベ_Key(Key)) = False Then
                インベ_RST.Move(インベ_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
                If "1" = Publication.Null_Check(インベ_RST.Fields("リサイクルリユースフラグ")) Then
                    区分Change = 区分 * -1
                Else
                    区分Change = 区分
                End If
            End If
        End If
    End Function
    '
    '区分,キーに対応したアイテムデータを計算マスタデータより配列で取得する
    '戻値　アイテムデータ()
    '引数１　計算マスタデータの区分
    '引数２　計算マスタデータキー
    '引数３　取得計算マスタデータアイテム番号
    Public Function GetItem(ByVal 区分 As Integer, ByVal Key As String, ByVal ItemNames() As Integer) As String()
        ' Same lookup as the name-based overload, but fields are picked by ordinal position; for
        ' example, {0, 2} reads the first and third columns of the row.
        Dim c As Integer
        Dim w_Item() As String = Nothing
        'データ取得
        If 区分 = 0 Then
            If IsNothing(原単位_Key(Key)) = False Then
                原単位_RST.Move(原単位_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
                ReDim w_Item(UBound(ItemNames))
                For c = 0 To UBound(ItemNames)
                    w_Item(c) = 原単位_RST.Fields(ItemNames(c)).Value
                Next
            End If
        ElseIf 区分 = 1 Then
            If IsNothing(特性化_Key(Key)) = False Then
                特性化_RST.Move(特性化_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
                ReDim w_Item(UBound(ItemNames))
                For c = 0 To UBound(ItemNames)
                    w_Item(c) = 特性化_RST.Fields(ItemNames(c)).Value
                Next
            End If
        ElseIf 区分 = 2 Then
            If IsNothing(インベ_Key(Key)) = False Then
                インベ_RST.Move(インベ_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
                ReDim w_Item(UBound(ItemNames))
                For c = 0 To UBound(ItemNames)
                    w_Item(c) = インベ_RST.Fields(ItemNames(c)).Value
                Next
            End If
        End If
        Return w_Item
    End Function
    ''' <summary>
    ''' Returns two elements: index 0 from the 名称日本語 column and index 1 from the 名称英語 column of the
    ''' keyed row, each passed through Null_Check. It returns Nothing for an unknown key or 区分.
    ''' </summary>
    Public Function GetName(ByVal 区分 As Integer, ByVal Key As String) As String()
        Dim w_Name() As String = Nothing
        'データ取得
        If 区分 = 0 Then
            If IsNothing(原単位_Key(Key)) = False Then
                原単位_RST.Move(原単位_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
                ReDim w_Name(1)
                w_Name(0) = Null_Check(原単位_RST.Fields("原単位名称日本語"))
                w_Name(1) = Null_Check(原単位_RST.Fields("原単位名称英語"))
            End If
        ElseIf 区分 = 1 Then
            If IsNothing(特性化_Key(Key)) = False Then
                特性化_RST.Move(特性化_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
                ReDim w_Name(1)
                w_Name(0) = Null_Check(特性化_RST.Fields("特性化係数名称日本語"))
                w_Name(1) = Null_Check(特性化_RST.Fields("特性化係数名称英語"))
            End If
        ElseIf 区分 = 2 Then
            If IsNothing(インベ_Key(Key)) = False Then
                インベ_RST.Move(インベ_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
                ReDim w_Name(1)
                w_Name(0) = Null_Check(インベ_RST.Fields("インベントリ名称日本語"))
                w_Name(1) = Null_Check(インベ_RST.Fields("インベントリ名称英語"))
            End If
        End If
        Return w_Name
    End Function
    '
    'キーに対応したアイテムデータを原単位データより配列で取得する
    '戻値　アイテムデータ()
    '引数１　計算マスタデータキー
    '引数２　取得計算マスタデータアイテム名称
    Public Function 原単位GetItems(ByVal Key As String, ByRef w_Items() As String) As String()
        ' Unlike GetItem, each field goes through Publication.Null_Check, and the name array is
        ' only read despite being ByRef. The result has one slot per name, filled in array order
        ' by the running counter c.
        Dim c As Integer
        Dim w_Ret() As String
        'データ取得
        If IsNothing(原単位_Key(Key)) = False Then
            原単位_RST.Move(原単位_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
            ReDim w_Ret(UBound(w_Items))
            c = 0
            For Each Str As String In w_Items
                w_Ret(c) = Publication.Null_Check(原単位_RST.Fields(Str))
                c += 1
            Next
            Return w_Ret
        Else
            Return Nothing
        End If
    End Function
    '
    'キーに対応したアイテムデータを特性化係数データより配列で取得する
    '戻値　アイテムデータ
    '引数１　計算マスタデータキー
    '引数２　取得計算マスタデータアイテム名称
    Public Function 特性化GetItems(ByVal Key As String, ByRef w_Items() As String) As String()
        ' Same as 原単位GetItems, but reads 特性化_RST through 特性化_Key.
        Dim c As Integer
        Dim w_Ret() As String
        'データ取得
        If IsNothing(特性化_Key(Key)) = False Then
            特性化_RST.Move(特性化_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
            ReDim w_Ret(UBound(w_Items))
            c = 0
            For Each Str As String In w_Items
                w_Ret(c) = Publication.Null_Check(特性化_RST.Fields(Str))
                c += 1
            Next
            Return w_Ret
        Else
            Return Nothing
        End If
    End Function
    '
    'キーに対応したアイテムデータをインベントリデータより配列で取得する
    '戻値　アイテムデータ
    '引数１　計算マスタデータキー
    '引数２　取得計算マスタデータアイテム名称
    Public Function インベGetItems(ByVal Key As String, ByRef w_Items() As String) As String()
        ' Same pattern against インベ_RST; it returns Nothing for a key absent from インベ_Key.
        Dim c As Integer
        Dim w_Ret() As String
        'データ取得
        If IsNothing(インベ_Key(Key)) = False Then
            インベ_RST.Move(インベ_Key(Key) - 1, BookmarkEnum.adBookmarkFirst)
            ReDim w_Ret(UBound(w_Items))
            c = 0
            For Each Str As String In w_Items
                w_Ret(c) = Publication.Null_Check(インベ_RST.Fields(Str))
                c += 1
            Next
            Return w_Ret
        Else
            Return Nothing
        End If
    End Function
End Class
