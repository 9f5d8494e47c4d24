Imports System.Drawing
Public Structure BtnCellData
  Public text As String       'セルの文字列
  Public rcag As Rectangle   'セルの位置と大きさ
  Public IsUpDown As Boolean      'セルのクリック状態
  Public CellEnabled As Boolean   'セルの有効無効
  Public CellVisible As Boolean   'セルの表示非表示
  Public CellColorIdx As Integer 'セルの色パターン
End Structure
Public Structure BtnCellDatas
  Public mChanged As Boolean 'データの変更状況
  Public Name As String      '名前
  Public rcagAll As Rectangle '位置と大きさ
  ''' <summary>
  ''' Copying this structure copies only the array reference, so copies share cells; the array is
  ''' Nothing until assigned.
  ''' </summary>
  Public Cell() As BtnCellData  'セルデータ配列
  Public NotChgCellIDX1 As Integer '変更しなかったセルインデックス（１つめ）
  Public NotChgCellIDX2 As Integer '変更しなかったセルインデックス（２つめ）
End Structure
