' Builds in-memory tables that describe .NET data types and the column types of five database
' kinds, and wraps an ODBC connection with helpers that open it, read, execute, list tables,
' indexes and columns, and export a query to a comma-separated text file. d_type_init fills all
' six shared lists together, once, and every get_ lookup calls it first, so callers need no
' separate setup step. get_DBd_type picks one database table by a one-letter code, and each lookup
' scans its list for the first entry whose name matches. The schema helpers send their queries
' through DBoneread. Set_columnlist stores each column's .NET type name in the same form as the
' Framework型 keys that get_data_type searches, such as System.Int32.
Option Explicit On
Imports System.Data.Odbc

Public Class dbbase
	''' <summary>
	''' One row of the .NET type table. Every field is a string except type_class, which holds a
	''' w_class value. init clears all of them, so an entry built after init carries nothing over
	''' from the entry before it.
	''' </summary>
	Public Structure d_type
		Public 型 As String
		Public Framework型 As String
		Public type_class As Integer
		Public 説明 As String
		Public サイズ As String
		Public 範囲 As String
		Public 初期値 As String
		''' <summary>
		''' Resets all seven fields. type_class goes to w_class.none, which is 0.
		''' </summary>
		Public Sub init()
			型 = ""
			Framework型 = ""
			type_class = w_class.none
			説明 = ""
			サイズ = ""
			範囲 = ""
			初期値 = ""
		End Sub
	End Structure
	''' <summary>
	''' d_type_init sets this to True only after all six tables are filled. While it is False, the
	''' next lookup rebuilds every table. It is Public, so setting it back to False forces a rebuild
	''' on the next lookup.
	''' </summary>
	Public Shared initial_sw As Boolean = False
	''' <summary>
	''' Shared and Public, so there is one table per process and any caller can read or change it.
	''' data_type_init fills it, and get_data_type searches it on Framework型, not on 型.
	''' </summary>
	Public Shared data_type As New List(Of d_type)
	''' <summary>
	''' Every get_ lookup calls this first. The first call clears and refills all six lists in turn
	''' and then sets the flag, and later calls return at once. Each *_init clears its own list
	''' before adding, so calling one directly refills that list instead of appending a second copy.
	''' </summary>
	Public Shared Sub d_type_init()
		If initial_sw = False Then
			data_type_init()
			mssql_d_type_init()
			msacc_d_type_init()
			mysql_d_type_init()
			oracl_d_type_init()
			postg_d_type_init()
			initial_sw = True
		End If
	End Sub
	''' <summary>
	''' Fills data_type with 18 entries. work is a structure, so each Add stores a copy of its
	''' current field values. That is why one variable can be reset with init and reused for every
	''' entry without changing the entries already added.
	''' </summary>
	Public Shared Sub data_type_init()
		Dim work As New d_type
		data_type.Clear()
		work.init()
		work.型 = "Boolean"
		work.Framework型 = "System.Boolean"
		work.type_class = w_class.bool
		work.説明 = "論理型"
		work.サイズ = "環境依存"
		work.範囲 = "False or True"
		work.初期値 = "False"
		data_type.Add(work)
		work.init()
		work.型 = "Byte"
		work.Framework型 = "System.Byte"
		work.type_class = w_class.num
		work.説明 = "符号なし整数"
		work.サイズ = "8bit"
		work.範囲 = "0～255"
		work.初期値 = "0"
		data_type.Add(work)
		work.init()
		' 型 Object appears twice in this table, here with System.Byte[] and later with
		' System.Object. get_data_type keys on Framework型, so a lookup can reach either entry.
		work.型 = "Object"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.説明 = "Byte配列"
		work.サイズ = "8bit"
		work.範囲 = ""
		work.初期値 = "Nothing"
		data_type.Add(work)
		work.init()
		' type_class is not assigned for Char, so this entry keeps w_class.none (0) from the init
		' call just above.
		work.型 = "Char"
		work.Framework型 = "System.Char"
		work.説明 = "文字型"
		work.サイズ = "16bit"
		work.範囲 = "U+0000～U+ffff"
		work.初期値 = ""
		data_type.Add(work)
		work.init()
		work.型 = "Date"
		work.Framework型 = "System.DateTime"
		work.type_class = w_class.dt
		work.説明 = "日付型"
		work.サイズ = "64bit"
		work.範囲 = "西暦1年1月1日午前00：00：00～西暦9999年12月31日午後11：59：59.9999999"
		work.初期値 = "Nothing"
		data_type.Add(work)
		work.init()
		work.型 = "Decimal"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.説明 = "10進数型"
		work.サイズ = "128bit"
		work.範囲 = "-79,228,162,514,264,337,593,543,950,335～79,228,162,514,264,337,593,543,950,335"
		work.初期値 = "0"
		data_type.Add(work)
		work.init()
		work.型 = "Double"
		work.Framework型 = "System.Double"
		work.type_class = w_class.num
		work.説明 = "倍精度浮動小数点型"
		work.サイズ = "64bit"
		work.範囲 = "負-1.79769313486231570E+308～-4.94065645841246544E-324 正4.94065645841246544E-324 から 1.79769313486231570E+308"
		work.初期値 = "0"
		data_type.Add(work)
		work.init()
		work.型 = "Guid"
		work.Framework型 = "System.Guid"
		work.type_class = w_class.bin
		work.説明 = "整数値"
		work.サイズ = "128bit"
		work.範囲 = "0 から 2の128乗のランダムな数値"
		' 初期値 holds display text for each type's default value. Here it is the text 0x00, not a
		' Guid value.
		work.初期値 = "0x00"
		data_type.Add(work)
		work.init()
		work.型 = "Integer"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.説明 = "符号あり整数"
		work.サイズ = "32bit"
		work.範囲 = "-2,147,483,648 ～ 2,147,483,647"
		work.初期値 = "0"
		data_type.Add(work)
		work.init()
		work.型 = "Long"
		work.Framework型 = "System.Int64"
		work.type_class = w_class.num
		work.説明 = "符号あり整数"
		work.サイズ = "64bit"
		work.範囲 = "-9,223,372,036,854,775,808 ～9,223,372,036,854,775,807"
		work.初期値 = "0"
		data_type.Add(work)
		work.init()
		work.型 = "Object"
		work.Framework型 = "System.Object"
		work.type_class = w_class.bin
		work.説明 = "全ての型の基底"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "Nothing"
		data_type.Add(work)
		work.init()
		work.型 = "SByte"
		work.Framework型 = "System.SByte"
		work.type_class = w_class.num
		work.説明 = "符号あり整数"
		work.サイズ = "8bit"
		work.範囲 = "-128 ～ 127"
		work.初期値 = "0"
		data_type.Add(work)
		work.init()
		work.型 = "Short"
		work.Framework型 = "System.Int16"
		work.type_class = w_class.num
		work.説明 = "符号あり整数"
		work.サイズ = "16bit"
		work.範囲 = "-32,768～32,767"
		work.初期値 = "0"
		data_type.Add(work)
		work.init()
		work.型 = "Single"
		work.Framework型 = "System.Single"
		work.type_class = w_class.num
		work.説明 = "単精度浮動小数点型"
		work.サイズ = "32bit"
		work.範囲 = "負-3.4028235E+38～-1.401298E-45 正1.401298E-45～3.4028235E+38"
		work.初期値 = "0"
		data_type.Add(work)
		work.init()
		work.型 = "String"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.説明 = "文字列型"
		work.サイズ = "環境依存"
		work.範囲 = ""
		' The VB literal """""" is a string of two double-quote characters. The shown code does
		' not read 初期値 as a value.
		work.初期値 = """"""
		data_type.Add(work)
		work.init()
		work.型 = "UInteger"
		work.Framework型 = "System.UInt32"
		work.type_class = w_class.num
		work.説明 = "符号なし整数"
		work.サイズ = "32bit"
		work.範囲 = "0 ～ 4,294,967,295"
		work.初期値 = "0"
		data_type.Add(work)
		work.init()
		work.型 = "ULong"
		work.Framework型 = "System.UInt64"
		work.type_class = w_class.num
		work.説明 = "符号なし整数"
		work.サイズ = "64bit"
		work.範囲 = "0 ～ 18,446,744,073,709,551,615"
		work.初期値 = "0"
		data_type.Add(work)
		work.init()
		work.型 = "UShort"
		work.Framework型 = "System.UInt16"
		work.type_class = w_class.num
		work.説明 = "符号なし整数"
		work.サイズ = "16bit"
		work.範囲 = "0 ～ 65,535"
		work.初期値 = "0"
		data_type.Add(work)
	End Sub
	''' <summary>
	''' Returns a copy of the first data_type entry whose Framework型 equals the argument.
	''' d_type_init runs first, so the table is filled even when nothing else has been called yet.
	''' For example, "System.Int32" stops the loop at index 8 (Boolean is 0, Byte 1, the Byte array
	''' Object entry 2) and returns the Integer entry.
	''' </summary>
	Public Shared Function get_data_type(Framework型 As String) As d_type
		Dim work As New d_type
		Dim ix As Integer
		d_type_init()
		work.init()
		' With an empty list, or a name that no entry has, the result is the init value: empty
		' strings and a type_class of 0.
		If data_type.Count > 0 Then
			' On Exit For, ix keeps the index of the match. When the loop runs out without a
			' match, VB leaves ix at Count, one past the last index.
			For ix = 0 To data_type.Count - 1
				work = data_type.Item(ix)
				If work.Framework型 = Framework型 Then
					Exit For
				End If
			Next
			' work is overwritten on every pass, so without this reset a failed search would
			' return the last entry scanned, UShort. For example, "System.TimeSpan" has no entry
			' among the 18, so ix ends at 18, which equals Count, and work is cleared.
			If ix = data_type.Count Then work.init()
		End If
		Return work
	End Function
	''' <summary>
	''' One row of a database-specific type table. Beyond the fields of d_type, it adds size_spec,
	''' which tells whether the type takes a length or precision in a column declaration. The text
	''' fields hold display strings that the shown code stores but never parses.
	''' </summary>
	Public Structure DBd_type
		Public 型 As String
		Public Framework型 As String
		Public type_class As Integer '0:その他 1:numric 2:論理 3:日付 4:文字列 5:その他
		Public size_spec As Integer '0:なし 1:桁数あり 2:桁数　日付時刻の秒の小数点以下 
		Public 説明 As String
		Public サイズ As String
		Public 範囲 As String
		Public 初期値 As String
		''' <summary>
		''' Resets all eight fields. An entry that never assigns type_class or size_spec therefore
		''' keeps w_class.none and 0.
		''' </summary>
		Public Sub init()
			型 = ""
			Framework型 = ""
			type_class = w_class.none
			size_spec = 0
			説明 = ""
			サイズ = ""
			範囲 = ""
			初期値 = ""

		End Sub
	End Structure
	''' <summary>
	''' The coding of DBd_type.type_class.
	''' </summary>
	Public Enum w_class
		none = 0
		num = 1
		bool = 2
		dt = 3
		str = 4
		''' <summary>
		''' bin covers more than byte arrays. The Guid and Object entries and the SQL Server
		''' sql_variant entry are also classed bin.
		''' </summary>
		bin = 5
	End Enum
	''' <summary>
	''' Type table for database code "S" in get_DBd_type, searched on 型 by get_mssql_d_type. Its
	''' keys are lower-case, as written here.
	''' </summary>
	Public Shared mssql_d_type As New List(Of DBd_type)
	''' <summary>
	''' Clears and refills mssql_d_type with 33 entries in alphabetical order of 型. The first entry
	''' is built before any init call, but it assigns all eight fields, so that makes no difference.
	''' </summary>
	Public Shared Sub mssql_d_type_init()
		Dim work As New DBd_type

		mssql_d_type.Clear()
		work.型 = "bigint"
		work.Framework型 = "System.Int64"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "符号あり整数"
		work.サイズ = "64bit固定"
		work.範囲 = "-9,223,372,036,854,775,808～9,223,372,036,854,775,807"
		work.初期値 = "0"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "binary"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		' size_spec 1 marks types that take a length or digit count, such as binary(n), char(n),
		' decimal(p,s) and varchar(n). Types with size_spec 0, such as int, take none.
		work.size_spec = 1

		work.説明 = "Binary"
		work.サイズ = "Byte数指定"
		work.範囲 = ""
		work.初期値 = "0x00"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "bit"
		work.Framework型 = "System.Boolean"
		work.type_class = w_class.bool
		work.size_spec = 0
		work.説明 = "論理型"
		work.サイズ = "環境依存　桁数指定なし"
		work.範囲 = "False or True"
		work.初期値 = "False"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "char"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "文字列"
		work.サイズ = "Byte数指定"
		work.範囲 = ""
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		' date is classed str with System.String, while datetime just below is dt with
		' System.DateTime. So a test on type_class treats date as text.
		work.型 = "date"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "YYYY-MM-DD"
		work.サイズ = "10byte"
		work.範囲 = "0001-01-01～9999-12-31"
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "datetime"
		work.Framework型 = "System.DateTime"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "YYYY-MM-DD hh:mm:ss"
		work.サイズ = "8Byte固定"
		work.範囲 = "0001-01-01 00:00:00～9999-12-31 23:59:59"
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		' datetime2, datetimeoffset and time are classed dt but carry System.String as Framework型.
		' get_data_type on that key therefore returns the String entry, not Date.
		work.型 = "datetime2"
		work.Framework型 = "System.String"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "YYYY-MM-DD hh:mm:ss[fractional seconds precision]"
		work.サイズ = "8Byte固定"
		work.範囲 = "0001-01-01 00:00:00～9999-12-31 23:59:59.9999999"
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "datetimeoffset"
		work.Framework型 = "System.String"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "YYYY-MM-DD hh:mm:ss[fractional seconds precision][{+|-}hh:mm]"
		work.サイズ = "10Byte固定"
		work.範囲 = "0001-01-01 00:00:00～9999-12-31 23:59:59.9999999"
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "decimal"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 1
		work.説明 = "10進数型"
		work.サイズ = "既定18桁　桁数指定あり"
		work.範囲 = "-79,228,162,514,264,337,593,543,950,335～79,228,162,514,264,337,593,543,950,335"
		work.初期値 = "0"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "float"
		work.Framework型 = "System.Double"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "倍精度浮動小数点型"
		work.サイズ = "8byte固定　桁数指定なし"
		work.範囲 = "負-1.79769313486231570E+308～-4.94065645841246544E-324 正4.94065645841246544E-324～1.79769313486231570E+308"
		work.初期値 = "0"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "geography"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "空間データ型"
		work.サイズ = "MAX 2TBYTE  桁数指定なし"
		work.範囲 = ""
		work.初期値 = "0x00"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "geometry"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "空間データ型"
		work.サイズ = "MAX 2TBYTE  桁数指定なし"
		work.範囲 = ""
		work.初期値 = "0x00"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "hierarchyid"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "ツリー階層内の位置"
		work.サイズ = "892byte固定　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "0x00"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "image"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "MAX 2TBYTE"
		work.サイズ = "桁数指定なし"
		work.範囲 = ""
		work.初期値 = "0x00"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "int"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "符号あり整数"
		work.サイズ = "4byte固定　桁数指定なし"
		work.範囲 = "-2,147,483,648 ～ 2,147,483,647"
		work.初期値 = "0"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "money"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "10進数型"
		work.サイズ = "8byte固定　少数以下２桁固定"
		work.範囲 = "-922,337,203,685,477.5808～922,337,203,685,477.5807"
		work.初期値 = "0"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "nchar"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "Unicode文字列型"
		work.サイズ = "文字数指定あり"
		work.範囲 = ""
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "ntext"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "Unicode文字列型"
		work.サイズ = "MAX 2TBYTE　文字数指定なし"
		work.範囲 = ""
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "numeric"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 1
		work.説明 = "10進数型 有効桁数指定と少数以下保持桁数指定"
		work.サイズ = "最大17byte"
		work.範囲 = "79,228,162,514,264,337,593,543,950,335～79,228,162,514,264,337,593,543,950,335"
		work.初期値 = "0"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "nvarchar"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "Unicode文字列型"
		work.サイズ = "文字数指定あり"
		work.範囲 = ""
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "real"
		work.Framework型 = "System.Single"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "単精度浮動小数点型"
		work.サイズ = "4byte固定　桁数指定なし"
		work.範囲 = "負-3.4028235E+38～-1.401298E-45 正1.401298E-45～3.4028235E+38"
		work.初期値 = "0"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "smalldatetime"
		work.Framework型 = "System.DateTime"
		work.type_class = w_class.dt
		work.size_spec = 1
		work.説明 = "YYYY-MM-DD hh:mm:ss"
		work.サイズ = "4Byte固定"
		work.範囲 = "0001-01-01 00:00:00～9999-12-31 23:59:59"
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "smallint"
		work.Framework型 = "System.Int16"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "符号あり整数"
		work.サイズ = "2Byte固定　桁数指定なし"
		work.範囲 = "-32,768 ～ 32,767"
		work.初期値 = "0"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "smallmoney"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "10進数型"
		work.サイズ = "4byte固定　少数以下２桁固定"
		work.範囲 = "-214,748.3648～214,748.3648"
		work.初期値 = "0"
		mssql_d_type.Add(work)
		work.init()
		' sql_variant is the only SQL Server entry whose Framework型 is System.Object.
		work.型 = "sql_variant"
		work.Framework型 = "System.Object"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "文字列型"
		work.サイズ = "8000Byte　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "0x00"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "text"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "文字列型"
		work.サイズ = "MAX 2TBYTE　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "time"
		work.Framework型 = "System.String"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "hh:mm:ss[fractional seconds precision]"
		work.サイズ = "8Byte固定"
		work.範囲 = "00:00:00～23:59:59.9999999"
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "timestamp"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 1
		work.説明 = ""
		work.サイズ = "8byte固定　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "0x00"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "tinyint"
		work.Framework型 = "System.Byte"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "符号なし整数"
		work.サイズ = "1Byte固定　桁数指定なし"
		work.範囲 = "0 ～ 255"
		work.初期値 = "0"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "uniqueidentifier"
		work.Framework型 = "System.Guid"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = ""
		work.サイズ = "16byte"
		work.範囲 = ""
		work.初期値 = "0x00"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "varbinary"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 1
		work.説明 = ""
		work.サイズ = "桁数指定あり"
		work.範囲 = ""
		work.初期値 = "0x00"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "varchar"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "文字列"
		work.サイズ = "Byte数指定"
		work.範囲 = ""
		work.初期値 = "''"
		mssql_d_type.Add(work)
		work.init()
		work.型 = "xml"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "文字列型"
		work.サイズ = "MAX 2TBYTE　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "''"
		mssql_d_type.Add(work)

	End Sub
	''' <summary>
	''' The lookup rules are the same as get_data_type: first exact match on 型 wins. An empty list
	''' or a name that no entry has returns the init value.
	''' </summary>
	Public Shared Function get_mssql_d_type(型 As String) As DBd_type
		' Searches the SQL Server table on 型 and returns a copy of the entry. After the loop, ix
		' equals Count only when nothing matched. For example, "bigint" stops at index 0, while
		' "BIGINT" matches no key written here and returns the init value.
		Dim work As New DBd_type
		Dim ix As Integer
		d_type_init()
		work.init()
		If mssql_d_type.Count > 0 Then
			For ix = 0 To mssql_d_type.Count - 1
				work = mssql_d_type.Item(ix)
				If work.型 = 型 Then
					Exit For
				End If
			Next
			' Clears the last entry scanned (xml) that work holds after a failed search, so no
			' match returns empty strings and zeros.
			If ix = mssql_d_type.Count Then work.init()
		End If
		Return work
	End Function
	''' <summary>
	''' Type table for database code "A". Its keys are upper-case, unlike the SQL Server and
	''' PostgreSQL tables.
	''' </summary>
	Public Shared msacc_d_type As New List(Of DBd_type)
	''' <summary>
	''' Clears and refills msacc_d_type with seven entries. As in the SQL Server table, the first
	''' entry assigns all eight fields before any init call.
	''' </summary>
	Public Shared Sub msacc_d_type_init()
		Dim work As New DBd_type
		msacc_d_type.Clear()

		work.型 = "BIT"
		work.Framework型 = "System.Boolean"
		work.type_class = w_class.bool
		work.size_spec = 0
		work.説明 = "論理型"
		work.サイズ = "環境依存"
		work.範囲 = "False or True"
		work.初期値 = "False"
		msacc_d_type.Add(work)
		work.init()
		work.型 = "CURRENCY"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "10進数型"
		work.サイズ = "21byte"
		work.範囲 = ""
		work.初期値 = "0"
		msacc_d_type.Add(work)
		work.init()
		work.型 = "DATETIME"
		work.Framework型 = "System.DateTime"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "日付型"
		work.サイズ = "16byte"
		work.範囲 = "西暦1年1月1日午前00：00：00から西暦9999年12月31日午後11：59：59"
		work.初期値 = "''"
		msacc_d_type.Add(work)
		work.init()
		work.型 = "INTEGER"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "符号あり整数"
		work.サイズ = "32bit"
		work.範囲 = "-2,147,483,648 ～ 2,147,483,647"
		work.初期値 = "0"
		msacc_d_type.Add(work)
		work.init()
		work.型 = "LONGBINARY"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		' LONGBINARY has size_spec 1 while LONGCHAR below has 0, so only the binary type is marked
		' as taking a length.
		work.size_spec = 1
		work.説明 = "符号なし整数配列"
		work.サイズ = "0～1073741823byte"
		work.範囲 = ""
		work.初期値 = "0x00"
		msacc_d_type.Add(work)
		work.init()
		work.型 = "LONGCHAR"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "文字列型"
		work.サイズ = "2147483646byte"
		work.範囲 = "桁数指定なし"
		work.初期値 = "''"
		msacc_d_type.Add(work)
		work.init()
		work.型 = "VARCHAR"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "文字列型（最大文字数255）"
		work.サイズ = "桁数指定あり"
		work.範囲 = ""
		work.初期値 = "''"
		msacc_d_type.Add(work)
	End Sub
	''' <summary>
	''' Same search as get_mssql_d_type over the Access table. No match returns the init value:
	''' empty strings and zeros.
	''' </summary>
	Public Shared Function get_msacc_d_type(型 As String) As DBd_type
		Dim work As New DBd_type
		Dim ix As Integer
		d_type_init()
		work.init()
		If msacc_d_type.Count > 0 Then
			For ix = 0 To msacc_d_type.Count - 1
				work = msacc_d_type.Item(ix)
				If work.型 = 型 Then
					Exit For
				End If
			Next
			If ix = msacc_d_type.Count Then work.init()
		End If
		Return work
	End Function
	''' <summary>
	''' Type table for database code "M". Its keys are upper-case, and several are two words, such
	''' as "INT UNSIGNED", so the caller must pass the full name with its single space.
	''' </summary>
	Public Shared mysql_d_type As New List(Of DBd_type)
	''' <summary>
	''' Clears and refills mysql_d_type in alphabetical order of 型. Each unsigned integer type maps
	''' to a .NET type wide enough for its whole range.
	''' </summary>
	Public Shared Sub mysql_d_type_init()
		Dim work As New DBd_type
		mysql_d_type.Clear()

		work.型 = "BIGINT"
		work.Framework型 = "System.Int64"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "8バイト符号付き整数"
		work.サイズ = "64bit固定"
		work.範囲 = "-9,223,372,036,854,775,808～9,223,372,036,854,775,807"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		' BIGINT UNSIGNED reaches 18,446,744,073,709,551,615, above the System.Int64 maximum, so
		' its Framework型 is System.Decimal.
		work.型 = "BIGINT UNSIGNED"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "8バイト符号なし整数"
		work.サイズ = "64bit固定"
		work.範囲 = "0～18,446,744,073,709,551,615"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "BINARY"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 1
		work.説明 = "固定長バイナリ"
		work.サイズ = "Byte数指定"
		work.範囲 = "最大255Byte"
		work.初期値 = "0x00"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "BIT"
		work.Framework型 = "System.Boolean"
		work.type_class = w_class.bool
		work.size_spec = 0
		work.説明 = "論理型"
		work.サイズ = "1bit"
		work.範囲 = "False or True"
		work.初期値 = "False"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "BLOB"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "バイナリ"
		work.サイズ = "最大65,535Byte　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "0x00"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "CHAR"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "固定長文字列"
		work.サイズ = "文字数指定"
		work.範囲 = "最大255文字"
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "DATE"
		work.Framework型 = "System.DateTime"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "YYYY-MM-DD"
		work.サイズ = "3Byte固定"
		work.範囲 = "1000-01-01～9999-12-31"
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "DATETIME"
		work.Framework型 = "System.DateTime"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "YYYY-MM-DD hh:mm:ss"
		work.サイズ = "8Byte固定"
		work.範囲 = "1000-01-01 00:00:00～9999-12-31 23:59:59"
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "DECIMAL"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 1
		work.説明 = "10進数型"
		work.サイズ = "既定10桁　桁数指定あり"
		work.範囲 = "最大65桁"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "DOUBLE"
		work.Framework型 = "System.Double"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "倍精度浮動小数点型"
		work.サイズ = "8byte固定　桁数指定なし"
		work.範囲 = "負-1.7976931348623157E+308～-2.2250738585072014E-308 正2.2250738585072014E-308～1.7976931348623157E+308"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "ENUM"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "列挙型"
		work.サイズ = "値の一覧から1つ"
		work.範囲 = "最大65,535要素"
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "FLOAT"
		work.Framework型 = "System.Single"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "単精度浮動小数点型"
		work.サイズ = "4byte固定　桁数指定なし"
		work.範囲 = "負-3.402823466E+38～-1.175494351E-38 正1.175494351E-38～3.402823466E+38"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "INT"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "4バイト符号付き整数"
		work.サイズ = "32bit固定"
		work.範囲 = "-2,147,483,648～2,147,483,647"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		' INT UNSIGNED reaches 4,294,967,295, above System.Int32, so it maps to System.Int64.
		' SMALLINT UNSIGNED below maps to Int32 and MEDIUMINT UNSIGNED to Int64 for the same
		' reason.
		work.型 = "INT UNSIGNED"
		work.Framework型 = "System.Int64"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "4バイト符号なし整数"
		work.サイズ = "32bit固定"
		work.範囲 = "0～4,294,967,295"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "LONGBLOB"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "バイナリ"
		work.サイズ = "最大4GByte　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "0x00"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "LONGTEXT"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "文字列型"
		work.サイズ = "最大4GByte　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "MEDIUMBLOB"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "バイナリ"
		work.サイズ = "最大16MByte　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "0x00"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "MEDIUMINT"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "3バイト符号付き整数"
		work.サイズ = "24bit固定"
		work.範囲 = "-8,388,608～8,388,607"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "MEDIUMINT UNSIGNED"
		work.Framework型 = "System.Int64"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "3バイト符号なし整数"
		work.サイズ = "24bit固定"
		work.範囲 = "0～16,777,215"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "MEDIUMTEXT"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "文字列型"
		work.サイズ = "最大16MByte　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "SET"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "集合型"
		work.サイズ = "値の一覧から0個以上"
		work.範囲 = "最大64要素"
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "SMALLINT"
		work.Framework型 = "System.Int16"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "2バイト符号付き整数"
		work.サイズ = "16bit固定"
		work.範囲 = "-32,768～32,767"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "SMALLINT UNSIGNED"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "2バイト符号なし整数"
		work.サイズ = "16bit固定"
		work.範囲 = "0～65,535"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "TEXT"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "文字列型"
		work.サイズ = "最大65,535Byte　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		' The only entry in these tables whose Framework型 is System.TimeSpan. data_type has no
		' such key, so get_data_type("System.TimeSpan") returns the init value.
		work.型 = "TIME"
		work.Framework型 = "System.TimeSpan"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "hh:mm:ss"
		work.サイズ = "3Byte固定"
		work.範囲 = "-838:59:59～838:59:59"
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "TIMESTAMP"
		work.Framework型 = "System.DateTime"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "YYYY-MM-DD hh:mm:ss"
		work.サイズ = "4Byte固定"
		work.範囲 = "1970-01-01 00:00:01～2038-01-19 03:14:07 (UTC)"
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "TINYBLOB"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "バイナリ"
		work.サイズ = "最大255Byte　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "0x00"
		mysql_d_type.Add(work)
		work.init()
		' Signed TINYINT maps to System.Int16 rather than System.Byte, because Byte cannot hold
		' negative values. TINYINT UNSIGNED below maps to System.Byte.
		work.型 = "TINYINT"
		work.Framework型 = "System.Int16"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "1バイト符号付き整数"
		work.サイズ = "8bit固定"
		work.範囲 = "-128～127"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "TINYINT UNSIGNED"
		work.Framework型 = "System.Byte"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "1バイト符号なし整数"
		work.サイズ = "8bit固定"
		work.範囲 = "0～255"
		work.初期値 = "0"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "TINYTEXT"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "文字列型"
		work.サイズ = "最大255Byte　桁数指定なし"
		work.範囲 = ""
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "VARBINARY"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 1
		work.説明 = "可変長バイナリ"
		work.サイズ = "Byte数指定"
		work.範囲 = "最大65,535Byte"
		work.初期値 = "0x00"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "VARCHAR"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "可変長文字列"
		work.サイズ = "文字数指定"
		work.範囲 = "最大65,535Byte"
		work.初期値 = "''"
		mysql_d_type.Add(work)
		work.init()
		work.型 = "YEAR"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "年"
		work.サイズ = "1Byte固定"
		work.範囲 = "1901～2155"
		work.初期値 = "0"
		mysql_d_type.Add(work)
	End Sub
	''' <summary>
	''' Same search as the other lookups over the MySQL table. The match must be on the exact key,
	''' including the space in names such as "TINYINT UNSIGNED".
	''' </summary>
	Public Shared Function get_mysql_d_type(型 As String) As DBd_type
		Dim work As New DBd_type
		Dim ix As Integer
		d_type_init()
		work.init()
		If mysql_d_type.Count > 0 Then
			For ix = 0 To mysql_d_type.Count - 1
				work = mysql_d_type.Item(ix)
				If work.型 = 型 Then
					Exit For
				End If
			Next
			If ix = mysql_d_type.Count Then work.init()
		End If
		Return work
	End Function
	''' <summary>
	''' Type table for database code "O", with upper-case keys.
	''' </summary>
	Public Shared oracl_d_type As New List(Of DBd_type)
	''' <summary>
	''' Clears and refills oracl_d_type. Unlike the three tables above, init runs before the first
	''' entry too.
	''' </summary>
	Public Shared Sub oracl_d_type_init()
		Dim work As New DBd_type
		oracl_d_type.Clear()
		work.init()


		work.型 = "BFILE"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "バイナリオブジェクト"
		work.サイズ = "最大4GByte"
		work.範囲 = ""
		work.初期値 = "0x00"
		oracl_d_type.Add(work)
		work.init()
		' size_spec is not set for BINARY_DOUBLE, so it keeps 0 from the init call before it,
		' while BINARY_FLOAT below sets 1.
		work.型 = "BINARY_DOUBLE"
		work.Framework型 = "System.Double"
		work.type_class = w_class.num
		work.説明 = "倍精度浮動小数点型"
		work.サイズ = "64bit"
		work.範囲 = "負-1.79769313486231570E+308～-4.94065645841246544E-324 正4.94065645841246544E-324 から 1.79769313486231570E+308"
		work.初期値 = "0"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "BINARY_FLOAT"
		work.Framework型 = "System.Single"
		work.type_class = w_class.num
		work.size_spec = 1
		work.説明 = "単精度浮動小数点"
		work.サイズ = "32bit"
		work.範囲 = "負-3.4028235E+38～-1.401298E-45 正1.401298E-45～3.4028235E+38"
		work.初期値 = "0"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "BLOB"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "バイナリオブジェクト"
		work.サイズ = "最大4GByte"
		work.範囲 = ""
		work.初期値 = "0x00"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "CHAR"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "文字列"
		work.サイズ = "Byte指定"
		work.範囲 = "最大255Byte"
		work.初期値 = "''"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "CLOB"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "文字列"
		work.サイズ = "最大4GByte"
		work.範囲 = ""
		work.初期値 = "''"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "DATE"
		work.Framework型 = "System.DateTime"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "YYYY-MM-DD"
		work.サイズ = "10byte"
		work.範囲 = "0001-01-01～9999-12-31"
		work.初期値 = "''"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "LONG"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "文字列"
		work.サイズ = ""
		work.範囲 = "最大2GByte"
		work.初期値 = "''"
		oracl_d_type.Add(work)
		work.init()
		' "LONG RAW" is a two-word key. A lookup for "LONG" stops at the earlier LONG entry,
		' because the whole string must match.
		work.型 = "LONG RAW"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "バイナリデータ"
		work.サイズ = ""
		work.範囲 = "最大2GByte"
		work.初期値 = "0x00"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "NCHAR"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "UNICODE文字列"
		work.サイズ = "文字数指定"
		work.範囲 = ""
		work.初期値 = "''"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "NCLOB"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "UNICODE文字列"
		work.サイズ = ""
		work.範囲 = "最大4GByte"
		work.初期値 = "''"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "NUMBER"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 1
		work.説明 = "行程数または浮動小数点型 有効桁数指定と少数以下保持桁数指定"
		work.サイズ = "最大精度は38"
		work.範囲 = "1.0E-129～9.99E125"
		work.初期値 = "0"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "NVARCHAR2"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "UNICODE文字列"
		work.サイズ = "文字数指定"
		work.範囲 = ""
		work.初期値 = "''"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "RAW"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 1
		work.説明 = "バイナリデータ"
		work.サイズ = "最大255Byte"
		work.範囲 = ""
		work.初期値 = "0x00"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "ROWID"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = ""
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = ""
		oracl_d_type.Add(work)
		work.init()
		work.型 = "TIMESTAMP"
		work.Framework型 = "System.DateTime"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "YYYY-MM-DD"
		work.サイズ = "10byte"
		work.範囲 = "0001-01-01～9999-12-31"
		work.初期値 = "''"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "VARCHAR"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "文字列"
		work.サイズ = "Bite数"
		work.範囲 = "最大65535Byte"
		work.初期値 = "''"
		oracl_d_type.Add(work)
		work.init()
		work.型 = "VARCHAR2"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "文字列"
		work.サイズ = "Bite数"
		work.範囲 = "最大65535Byte"
		work.初期値 = "''"
		oracl_d_type.Add(work)
	End Sub
	''' <summary>
	''' Same search as the other lookups over the Oracle table. No match returns the init value.
	''' </summary>
	Public Shared Function get_oracl_d_type(型 As String) As DBd_type
		Dim work As New DBd_type
		Dim ix As Integer
		d_type_init()
		work.init()
		If oracl_d_type.Count > 0 Then
			For ix = 0 To oracl_d_type.Count - 1
				work = oracl_d_type.Item(ix)
				If work.型 = 型 Then
					Exit For
				End If
			Next
			If ix = oracl_d_type.Count Then work.init()
		End If
		Return work
	End Function
	''' <summary>
	''' Type table for database code "P", with lower-case keys. It includes alias names such as
	''' int4, float8 and serial8 beside their long forms.
	''' </summary>
	Public Shared postg_d_type As New List(Of DBd_type)
	''' <summary>
	''' Clears and refills postg_d_type. Several entries are added without an init call before them,
	''' such as bigserial, int4, int8 and serial8. Each of these assigns all eight fields, so
	''' nothing carries over from the entry before.
	''' </summary>
	Public Shared Sub postg_d_type_init()
		Dim work As New DBd_type
		postg_d_type.Clear()

		'Bigint 8 バイト符号付き整数 -9,223,372,036,854,775,808～9,223,372,036,854,775,807
		'bigserial 	自動増分8バイト整数 	プライマリーキーに使用する。 	
		work.型 = "bigint"
		work.Framework型 = "System.Int64"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "8バイト符号付き整数"
		work.サイズ = "64bit固定"
		work.範囲 = "-9,223,372,036,854,775,808～9,223,372,036,854,775,807"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.型 = "bigserial"
		work.Framework型 = "System.Int64"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "自動増分8バイト整数"
		work.サイズ = "64bit固定"
		work.範囲 = "0～9,223,372,036,854,775,807"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "bit"
		work.Framework型 = "System.Byte"
		work.type_class = w_class.num
		' size_spec 2 is also used here for bit and bit varying, and below for time, timetz,
		' timestamp and timestamptz.
		work.size_spec = 2
		work.説明 = "固定長ビット列"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "B'0'"
		postg_d_type.Add(work)
		work.init()
		work.型 = "bit varying"
		work.Framework型 = "System.Byte"
		work.type_class = w_class.num
		work.size_spec = 2
		work.説明 = "可変長ビット列"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "B'0'"
		postg_d_type.Add(work)
		work.init()
		work.型 = "bool"
		work.Framework型 = "System.Boolean"
		work.type_class = w_class.bool
		work.size_spec = 0
		work.説明 = "論理値（真/偽）(別名)"
		work.サイズ = ""
		work.範囲 = "False or True"
		work.初期値 = "False"
		postg_d_type.Add(work)
		work.init()
		work.型 = "boolean"
		work.Framework型 = "System.Boolean"
		work.type_class = w_class.bool
		work.size_spec = 0
		work.説明 = "論理値（真/偽）"
		work.サイズ = ""
		work.範囲 = "False or True"
		work.初期値 = "False"
		postg_d_type.Add(work)
		work.init()
		work.型 = "box"
		work.Framework型 = "System.Byte[]"
		' Geometric and network types such as box, cidr, circle, line, lseg, path, point and
		' polygon are classed none (0), the same value that a failed lookup returns.
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "平面上の矩形"
		work.サイズ = "32Byte固定"
		work.範囲 = ""
		work.初期値 = "0x00"
		postg_d_type.Add(work)
		work.init()
		work.型 = "bytea"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "バイナリデータ（「バイトの配列（byte array）」）"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "0x00"
		postg_d_type.Add(work)
		work.init()
		work.型 = "char"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "固定長文字列"
		work.サイズ = "文字数指定 (別名)"
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "character"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "固定長文字列"
		work.サイズ = "文字数指定"
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "character varying"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "可変長文字列"
		work.サイズ = "文字数指定"
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "cidr"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "IPv4もしくはIPv6ネットワークアドレス"
		work.サイズ = "7または19Byte"
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "circle"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "平面上の円"
		work.サイズ = "24Byte固定"
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "date"
		work.Framework型 = "System.String"
		work.type_class = w_class.dt
		work.size_spec = 0
		work.説明 = "暦の日付（年月日）"
		work.サイズ = ""
		work.範囲 = "0001-01-01～9999-12-31"
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "decimal"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 1
		work.説明 = "精度の選択可能な高精度数値(別名)"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "double precision"
		work.Framework型 = "System.Double"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "倍精度浮動小数点（8バイト）"
		work.サイズ = "8byte固定　桁数指定なし"
		work.範囲 = "負-1.79769313486231570E+308～-4.94065645841246544E-324 正4.94065645841246544E-324～1.79769313486231570E+308"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "float4"
		work.Framework型 = "System.Single"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "単精度浮動小数点（4バイト）(別名)"
		work.サイズ = "4Byte"
		work.範囲 = "負-3.4028235E+38～-1.401298E-45 正1.401298E-45～3.4028235E+38"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "float8"
		work.Framework型 = "System.Double"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "倍精度浮動小数点（8バイト）(別名)"
		work.サイズ = "8byte固定　桁数指定なし"
		work.範囲 = "負-1.79769313486231570E+308～-4.94065645841246544E-324 正4.94065645841246544E-324～1.79769313486231570E+308"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "inet"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "Pv4もしくはIPv6ホストアドレス"
		work.サイズ = "7または19Byte"
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "int2"
		work.Framework型 = "System.Int16"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "2バイト符号付き整数(別名)"
		work.サイズ = "2Byte固定　桁数指定なし"
		work.範囲 = "-32,768 ～ 32,767"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.型 = "int4"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "4バイト符号付き整数(別名)"
		work.サイズ = "32Bit固定"
		work.範囲 = "-2,147,483,648 ～ 2,147,483,647"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.型 = "int8"
		work.Framework型 = "System.Int64"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "8バイト符号付き整数(別名)"
		work.サイズ = "64bit固定"
		work.範囲 = "-9,223,372,036,854,775,808～9,223,372,036,854,775,807"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "integer"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "4バイト符号付き整数"
		work.サイズ = "32Bit固定"
		work.範囲 = "-2,147,483,648 ～ 2,147,483,647"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "interval"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 1
		work.説明 = "時間間隔"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "json"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "テキストのJSONデータ"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "jsonb"
		work.Framework型 = "System.Byte[]"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "バイナリのJSONデータ"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "0x00"
		postg_d_type.Add(work)
		work.init()
		work.型 = "line"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "平面上の無限線"
		work.サイズ = "16Byte固定"
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "lseg"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "平面上の線分"
		work.サイズ = "32Byte固定"
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "macaddr"
		work.Framework型 = "System.String"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "MAC（Media Access Control）アドレス"
		work.サイズ = "6Byte"
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "macaddr8"
		work.Framework型 = "System.String"
		work.type_class = w_class.bin
		work.size_spec = 0
		work.説明 = "MAC (Media Access Control) アドレス (EUI-64 形式)"
		work.サイズ = "8Byte"
		work.範囲 = ""
		work.初期値 = "0x00"
		postg_d_type.Add(work)
		work.init()
		work.型 = "money"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "貨幣金額"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "numeric"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 1
		work.説明 = "精度の選択可能な高精度数値"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "path"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "平面上の幾何学的経路"
		work.サイズ = "16+16nByte"
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "pg_lsn"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "PostgreSQLログシーケンス番号"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "pg_snapshot"
		work.Framework型 = "System.Decimal"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "ユーザレベルのトランザクションIDスナップショット"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "point"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "平面上の幾何学的点"
		work.サイズ = "16Byte固定"
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "polygon"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "平面上の閉じた幾何学的経路"
		work.サイズ = "40+16n"
		work.範囲 = ""
		work.初期値 = ""
		postg_d_type.Add(work)
		work.init()
		work.型 = "real"
		work.Framework型 = "System.Single"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "単精度浮動小数点（4バイト）"
		work.サイズ = "4Byte"
		work.範囲 = "負-3.4028235E+38～-1.401298E-45 正1.401298E-45～3.4028235E+38"
		work.初期値 = "0"
		postg_d_type.Add(work)
		' serial8 is added here and again further down with the same values. The lookup returns
		' this first entry.
		work.型 = "serial8"
		work.Framework型 = "System.Int64"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "自動増分8バイト整数(別名)"
		work.サイズ = "64bit固定"
		work.範囲 = "0～9,223,372,036,854,775,807"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "smallint"
		work.Framework型 = "System.Int16"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "2バイト符号付き整数"
		work.サイズ = "2Byte固定　桁数指定なし"
		work.範囲 = "-32,768 ～ 32,767"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "smallserial"
		work.Framework型 = "System.Int16"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "自動増分2バイト整数"
		work.サイズ = "2Byte"
		work.範囲 = ""
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "serial"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "自動増分4バイト整数"
		work.サイズ = "4Byte"
		work.範囲 = ""
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "serial2"
		work.Framework型 = "System.Int16"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "自動増分2バイト整数(別名)"
		work.サイズ = "2Byte"
		work.範囲 = ""
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "serial4"
		work.Framework型 = "System.Int32"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "自動増分4バイト整数(別名)"
		work.サイズ = "4Byte"
		work.範囲 = ""
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.型 = "serial8"
		work.Framework型 = "System.Int64"
		work.type_class = w_class.num
		work.size_spec = 0
		work.説明 = "自動増分8バイト整数(別名)"
		work.サイズ = "64bit固定"
		work.範囲 = "0～9,223,372,036,854,775,807"
		work.初期値 = "0"
		postg_d_type.Add(work)
		work.init()
		work.型 = "text"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "可変長文字列"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "time"
		work.Framework型 = "System.String"
		work.type_class = w_class.dt
		work.size_spec = 2
		work.説明 = "時刻（時間帯なし）"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "timetz"
		work.Framework型 = "System.String"
		work.type_class = w_class.dt
		work.size_spec = 2
		work.説明 = "時間帯付き時刻"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "timestamp"
		work.Framework型 = "System.String"
		work.type_class = w_class.dt
		work.size_spec = 2
		work.説明 = "日付と時刻（時間帯なし）"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "timestamptz"
		work.Framework型 = "System.String"
		work.type_class = w_class.dt
		work.size_spec = 2
		work.説明 = "時間帯付き日付と時刻"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "tsquery"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "テキスト検索問い合わせ"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "tsvector"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "テキスト検索文書"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "txid_snapshot"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "ユーザレベルのトランザクションIDスナップショット(廃止予定。pg_snapshotを参照)"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "uuid"
		work.Framework型 = "System.String"
		work.type_class = w_class.none
		work.size_spec = 0
		work.説明 = "汎用一意識別子"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "varbit"
		work.Framework型 = "System.Byte"
		work.type_class = w_class.num
		work.size_spec = 1
		work.説明 = "可変長ビット列 (別名)"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "B'0'"
		postg_d_type.Add(work)
		work.init()
		work.型 = "varchar"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 1
		work.説明 = "可変長文字列(別名)"
		work.サイズ = "文字数指定"
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
		work.init()
		work.型 = "xml"
		work.Framework型 = "System.String"
		work.type_class = w_class.str
		work.size_spec = 0
		work.説明 = "XMLデータ"
		work.サイズ = ""
		work.範囲 = ""
		work.初期値 = "''"
		postg_d_type.Add(work)
	End Sub
	''' <summary>
	''' Same search as the other lookups over the PostgreSQL table. Keys hold spaces, as in "double
	''' precision" and "character varying", and must be matched in full.
	''' </summary>
	Public Shared Function get_postg_d_type(型 As String) As DBd_type
		Dim work As New DBd_type
		Dim ix As Integer
		d_type_init()
		work.init()
		If postg_d_type.Count > 0 Then
			For ix = 0 To postg_d_type.Count - 1
				work = postg_d_type.Item(ix)
				If work.型 = 型 Then
					Exit For
				End If
			Next
			If ix = postg_d_type.Count Then work.init()
		End If
		Return work
	End Function
	''' <summary>
	''' Sends the lookup to one database's table by code: "S" for mssql_d_type, "A" for msacc, "O"
	''' for oracl, "M" for mysql and "P" for postg. For example, get_DBd_type("M", "INT UNSIGNED")
	''' returns the entry with Framework型 System.Int64.
	''' </summary>
	Public Shared Function get_DBd_type(database As String, DB_DATA_type As String) As DBd_type
		' With a code outside the five, work is returned as it is created here, without init. Its
		' strings are Nothing, unlike the empty strings of a failed name lookup, and its numbers
		' are 0.
		Dim work As New DBd_type
		If database = "S" Then
			work = get_mssql_d_type(DB_DATA_type)
		ElseIf database = "A" Then
			work = get_msacc_d_type(DB_DATA_type)
		ElseIf database = "O" Then
			work = get_oracl_d_type(DB_DATA_type)
		ElseIf database = "M" Then
			work = get_mysql_d_type(DB_DATA_type)
		ElseIf database = "P" Then
			work = get_postg_d_type(DB_DATA_type)
		End If
		Return work
	End Function
	''' <summary>
	''' One row of the Set_tablelist result. T_NO is the 1-based position among the kept tables, and
	''' T_linecounts is the row count that Get_table_line_counts returns.
	''' </summary>
	Public Structure DB_table
		Public T_NO As Integer
		Public T_TABLE_CAT As String
		Public T_TABLE_SCHEM As String
		Public T_TABLE_NAME As String
		Public T_TABLE_TYPE As String '"SYSTEM TABLE" or "TABLE"
		Public T_REMARKS As String
		Public T_linecounts As Decimal
		Public Sub Init() '初始化
			T_NO = 0
			T_TABLE_CAT = ""
			T_TABLE_SCHEM = ""
			T_TABLE_NAME = ""
			T_TABLE_TYPE = ""
			T_REMARKS = ""
			T_linecounts = 0
		End Sub
	End Structure
	''' <summary>
	''' One index column from the ODBC "indexes" schema collection, as filled by Set_indexlist. A
	''' multi-column index yields one row per column, and I_ORDINAL_POSITION gives each column's
	''' place in the index.
	''' </summary>
	Public Structure DB_index
		Public I_NO As Integer
		Public I_TABLE_CAT As String
		Public I_TABLE_SCHEM As String
		Public I_TABLE_NAME As String
		Public I_NON_UNIQUE As Short
		Public I_INDEX_QUALIFIER As String
		Public I_INDEX_NAME As String
		Public I_TYPE As Short '0:csno 1:idno 3:その他
		Public I_ORDINAL_POSITION As Short
		Public I_COLUMN_NAME As String
		Public I_ASC_OR_DESC As String
		Public I_FILTER_CONDITION As String
		Public Sub Init() '初始化
			I_NO = 0
			I_TABLE_CAT = ""
			I_TABLE_SCHEM = ""
			I_TABLE_NAME = ""
			I_NON_UNIQUE = 0
			I_INDEX_QUALIFIER = ""
			I_INDEX_NAME = ""
			I_TYPE = 0
			I_ORDINAL_POSITION = 0
			I_COLUMN_NAME = ""
			I_ASC_OR_DESC = ""
			I_FILTER_CONDITION = ""

		End Sub
	End Structure
	''' <summary>
	''' One column from the ODBC "Columns" schema collection, plus fields that Set_columnlist does
	''' not fill from the schema. C_NO is the 1-based position among the kept rows, and
	''' C_FRAMEWORK_TYPE holds the .NET type name found by get_Framwork_Type.
	''' </summary>
	Public Structure DB_column
		Public C_NO As Integer
		'schema情報
		Public C_TABLE_CAT As String
		Public C_TABLE_SCHEM As String
		Public C_TABLE_NAME As String
		Public C_COLUMN_NAME As String
		Public C_DATA_TYPE As Short
		Public C_TYPE_NAME As String
		Public C_COLUMN_SIZE As Integer
		Public C_BUFFER_LENGTH As Integer
		Public C_DECIMAL_DIGITS As Integer
		Public C_NUM_PREC_RADIX As Integer
		Public C_FRAMEWORK_TYPE As String
		Public C_NULLABLE As Short
		Public C_REMARKS As String
		Public C_COLUMN_DEF As String
		Public C_SQL_DATA_TYPE As Short
		Public C_ORDINAL_POSITION As Integer
		Public C_IS_NULLABLE As String
		'その他
		Public C_PRIMARYKEY As Boolean
		Public C_INDEX As Integer
		Public C_VALUE As String
		Public Sub Init() '初始化
			C_NO = 0
			'schema情報
			C_TABLE_CAT = ""
			C_TABLE_SCHEM = ""
			C_TABLE_NAME = ""
			C_COLUMN_NAME = ""
			C_DATA_TYPE = 0
			C_TYPE_NAME = ""
			C_COLUMN_SIZE = 0
			C_BUFFER_LENGTH = 0
			C_DECIMAL_DIGITS = 0
			C_NUM_PREC_RADIX = 0
			C_FRAMEWORK_TYPE = ""
			C_NULLABLE = 0
			C_REMARKS = ""
			C_COLUMN_DEF = ""
			C_SQL_DATA_TYPE = 0
			C_ORDINAL_POSITION = 0
			C_IS_NULLABLE = ""
			'その他
			C_PRIMARYKEY = False
			' C_INDEX starts at -1, not 0, so a value of 0 can stand for a real first position.
			C_INDEX = -1
			C_VALUE = ""
		End Sub
	End Structure
	''' <summary>
	''' DB接続
	''' </summary>
	''' <param name="dbcn"></param>
	''' <param name="connectstring">DB接続文字列</param>
	''' <param name="logsw">ログ出力　省略時False</param>
	''' <param name="errmsg">エラーメッセージ　省略可</param>
	''' <returns>False or True</returns>
	Public Shared Function DBopen(ByRef dbcn As OdbcConnection, connectstring As String, Optional logsw As Boolean = False, Optional ByRef errmsg As String = "") As Boolean
		' The result starts as False, so any path that does not reach a successful Open returns
		' False.
		DBopen = False

		' Replaces the whole connection string on the passed connection object, which the caller
		' owns and keeps.
		dbcn.ConnectionString = connectstring

		' Sets the wait for the connection to open to 60 seconds, applied before Open.
		dbcn.ConnectionTimeout = 60
		Try
			' Only OdbcException is caught. Any other exception from Open reaches the caller, and
			' DBopen then returns nothing.
			dbcn.Open()
			DBopen = True
		Catch ex As OdbcException
			' GetBaseException gives the innermost exception, so errmsg holds the root message
			' without the outer wrappers.
			errmsg = ex.GetBaseException.Message
			' The message is written to the error log only when logsw is True, but it is always
			' returned through errmsg.
			If logsw = True Then
				gplib.gpbase.error_log(errmsg)
			End If
			DBopen = False
		End Try

	End Function
	''' <summary>
	''' DB参照
	''' </summary>
	''' <param name="dbcn"></param>
	''' <param name="sql">SQL文</param>
	''' <param name="logsw">ログ出力　省略時False</param>
	''' <returns>OdbcDataReader</returns>
	Public Shared Function DBread(ByRef dbcn As OdbcConnection, sql As String, Optional logsw As Boolean = False) As OdbcDataReader

		' Returns an open OdbcDataReader that the caller must read and close. On an OdbcException,
		' the message is logged with ";SQL=" and the statement appended, and Nothing is returned,
		' so callers must test for Nothing, as db_outtext does.
		Dim dcmd As OdbcCommand
		Dim errmsg As String

		dcmd = dbcn.CreateCommand

		dcmd.CommandText = sql
		' CommandTimeout is in seconds. 30000 here, against 60 in DBoneread and DBexcute, lets
		' long reads such as the export in db_outtext run well past a minute.
		dcmd.CommandTimeout = 30000
		Try
			Return dcmd.ExecuteReader()
		Catch ex As OdbcException
			errmsg = ex.GetBaseException.Message & ";SQL=" & sql
			gplib.gpbase.error_log(errmsg)
			Return Nothing
		End Try

	End Function
	''' <summary>
	''' DB参照
	''' </summary>
	''' <param name="dbcn">DB接続情報</param>
	''' <param name="sql">SQL文</param>
	''' <param name="logsw">ログ出力</param>
	''' <returns>OdbcDataReader</returns>
	Public Shared Function DBoneread(ByRef dbcn As OdbcConnection, sql As String, Optional logsw As Boolean = False) As OdbcDataReader

		' Same as DBread but with a 60-second timeout and the SingleRow behavior.
		' Get_table_line_counts and get_Framwork_Type use it, and each closes the reader it gets.
		Dim dcmd As OdbcCommand
		Dim errmsg As String

		dcmd = dbcn.CreateCommand

		dcmd.CommandText = sql
		dcmd.CommandTimeout = 60
		Try
			' SingleRow tells the provider that only the first row is needed. It does not limit
			' the columns, so GetFieldType still sees every column of the result.
			Return dcmd.ExecuteReader(CommandBehavior.SingleRow)
		Catch ex As OdbcException
			errmsg = ex.GetBaseException.Message & ";SQL=" & sql
			gplib.gpbase.error_log(errmsg)
			Return Nothing
		End Try

	End Function
	''' <summary>
	''' DB実行
	''' </summary>
	''' <param name="dbcn">DB接続情報</param>
	''' <param name="sql">SQL文</param>
	''' <param name="logsw">ログ出力</param>
	''' <returns>False or True</returns>
	Public Shared Function DBexcute(ByRef dbcn As OdbcConnection, sql As String, Optional logsw As Boolean = False) As Boolean
		' Runs a statement that returns no rows and reports success as a nonzero affected-row
		' count. For example, an UPDATE that matches no rows returns False, the same as a failed
		' statement.
		Dim cmd As OdbcCommand
		Dim res As Integer

		Dim errmsg As String
		cmd = dbcn.CreateCommand
		'実行するSQL文を設定する
		cmd.CommandText = sql
		cmd.CommandTimeout = 60
		Try
			'ExecuteNonQueryを呼び出す
			res = cmd.ExecuteNonQuery
			' Only zero gives False, so a negative count from ExecuteNonQuery also yields True.
			If res <> 0 Then
				DBexcute = True
			Else
				DBexcute = False
			End If
		Catch ex As OdbcException
			' res is still 0 here, because ExecuteNonQuery threw before it was assigned, so the
			' logged result is always 0.
			errmsg = ex.GetBaseException.Message & ";SQL=" & sql & ";結果：" & res.ToString
			gplib.gpbase.error_log(errmsg)
			DBexcute = False
		End Try
	End Function
	''' <summary>
	''' テーブル情報（Table) 取得 
	''' </summary>
	''' <param name="dbcn">dbコネクション</param>
	''' <param name="tablelist">取得データ</param>
	Public Shared Sub Set_tablelist(ByRef dbcn As OdbcConnection, ByRef tablelist As List(Of DB_table))
		' Replaces the contents of tablelist with the user tables the connection reports, each
		' with its row count.
		Dim schem As DataTable
		Dim ix As Integer
		Dim Row As DataRow
		Dim no As Integer
		Dim work As New DB_table

		' No restrictions are passed, so the driver returns every table, view and system table it
		' reports, and the filter below keeps only some of them.
		schem = dbcn.GetSchema("Tables")

		tablelist.Clear()
		no = 0
		For ix = 0 To schem.Rows.Count - 1
			' work is one reused structure. Init clears it on each pass, and Add stores a copy, so
			' earlier entries do not change.
			work.Init()
			Row = schem.Rows.Item(ix)
			work.T_TABLE_CAT = Row.Item("TABLE_CAT").ToString
			work.T_TABLE_SCHEM = Row.Item("TABLE_SCHEM").ToString
			work.T_TABLE_NAME = Row.Item("TABLE_NAME").ToString
			work.T_TABLE_TYPE = Row.Item("TABLE_TYPE").ToString
			work.T_REMARKS = Row.Item("REMARKS").ToString
			' Keeps rows whose type is exactly "TABLE" and whose schema is not "sys". Views and
			' "SYSTEM TABLE" rows are dropped, and no advances only for kept rows, so T_NO has no
			' gaps.
			If work.T_TABLE_TYPE = "TABLE" And work.T_TABLE_SCHEM <> "sys" Then
				no += 1
				work.T_NO = no
				' Runs one COUNT(*) query per kept table on the same connection, so a database
				' with 200 tables costs 200 extra round trips. A failed count gives 0.
				work.T_linecounts = Get_table_line_counts(dbcn, work.T_TABLE_NAME)
				tablelist.Add(work)
			End If
		Next
		schem = Nothing
	End Sub
	''' <summary>
	''' データ行数取得
	''' </summary>
	''' <param name="dbcn">Odb接続情報</param>
	''' <param name="tablename">テーブル名</param>
	''' <returns>データ行数</returns>
	Public Shared Function Get_table_line_counts(ByRef dbcn As OdbcConnection, tablename As String) As Decimal
		' Counts a table's rows with COUNT(*). If the query fails, DBoneread returns Nothing and
		' the result stays 0, the same as an empty table.
		Dim sql As String
		Dim reader As OdbcDataReader
		Dim counts As Decimal
		counts = 0
		' The name is bracket-quoted with each ] doubled. For example, the name Order]Items
		' becomes [Order]]Items].
		sql = "SELECT COUNT(*) AS COUNTER FROM [" & Replace(tablename, "]", "]]") & "]"
		reader = DBoneread(dbcn, sql)
		If reader IsNot Nothing Then
			' The result of Read is not checked, because COUNT(*) without GROUP BY always returns
			' exactly one row.
			reader.Read()
			' The column arrives as Object and is converted implicitly to Decimal, which holds any
			' count the database returns.
			counts = reader("COUNTER")
			reader.Close()
		End If
		reader = Nothing

		Return counts
	End Function
	''' <summary>
	''' インデックス情報（indexes)取得
	''' </summary>
	''' <param name="dbcn">dbコネクション</param>
	''' <param name="tablename">テーブル名</param>
	''' <param name="indexlist">取得データ</param>
	Public Shared Sub Set_indexlist(ByRef dbcn As OdbcConnection, tablename As String, ByRef indexlist As List(Of DB_index))
		' Replaces the contents of indexlist with the index rows of one table, skipping rows in
		' the "sys" schema and the table-statistics row.
		Dim schem As DataTable
		Dim ix As Integer
		Dim no As Integer
		Dim work As New DB_index
		' The four restrictions are positional, and only the third, the table name, is set.
		' Nothing leaves each of the others open, so indexes of that name in any catalog or schema
		' come back.
		Dim criteria() As String = {Nothing, Nothing, Nothing, Nothing}
		criteria(2) = tablename
		schem = dbcn.GetSchema("indexes", criteria)

		indexlist.Clear()
		no = 0
		For ix = 0 To schem.Rows.Count - 1
			work.Init()
			work.I_TABLE_CAT = schem.Rows.Item(ix)("TABLE_CAT").ToString
			work.I_TABLE_SCHEM = schem.Rows.Item(ix)("TABLE_SCHEM").ToString
			work.I_TABLE_NAME = schem.Rows.Item(ix)("TABLE_NAME").ToString
			' The table-statistics row (Type 0) has NULL in NON_UNIQUE and ORDINAL_POSITION. They
			' keep the 0 from Init, and the row is skipped below.
			If IsDBNull(schem.Rows.Item(ix)("NON_UNIQUE")) = False Then
				' NON_UNIQUE comes back as 0 for a unique index. It keeps the same 0 from Init
				' when NULL, so I_NON_UNIQUE alone cannot tell a unique index from the statistics
				' row; I_TYPE does.
				work.I_NON_UNIQUE = schem.Rows.Item(ix)("NON_UNIQUE")
			End If
			work.I_INDEX_QUALIFIER = schem.Rows.Item(ix)("INDEX_QUALIFIER").ToString
			work.I_INDEX_NAME = schem.Rows.Item(ix)("INDEX_NAME").ToString
			' Type is assigned without a DBNull test, unlike NON_UNIQUE and ORDINAL_POSITION.
			work.I_TYPE = schem.Rows.Item(ix)("Type")
			If IsDBNull(schem.Rows.Item(ix)("ORDINAL_POSITION")) = False Then
				work.I_ORDINAL_POSITION = schem.Rows.Item(ix)("ORDINAL_POSITION")
			End If
			work.I_COLUMN_NAME = schem.Rows.Item(ix)("COLUMN_NAME").ToString
			work.I_ASC_OR_DESC = schem.Rows.Item(ix)("ASC_OR_DESC").ToString
			work.I_FILTER_CONDITION = schem.Rows.Item(ix)("FILTER_CONDITION").ToString
			' Keeps a row only when both hold. For example, a row of schema dbo with Type 3 gets
			' the next I_NO, while any Type 0 row is dropped whatever its schema.
			If work.I_TABLE_SCHEM <> "sys" And work.I_TYPE <> 0 Then
				no += 1
				work.I_NO = no
				indexlist.Add(work)
			End If
		Next

	End Sub
	''' <summary>
	''' カラム情報(Columes) 取得 
	'''  </summary>
	''' <param name="dbcn">dbコネクション</param>
	''' <param name="tablename">テーブル名</param>
	''' <param name="columnlist">カラム情報</param>
	Public Shared Sub Set_columnlist(ByRef dbcn As OdbcConnection, tablename As String, ByRef columnlist As List(Of DB_column))
		' Replaces the contents of columnlist with one entry per column of the named table, in
		' schema order, each with its .NET type name added.
		Dim schem As DataTable
		Dim ix As Integer
		Dim no As Integer
		Dim work As New DB_column

		' As in Set_indexlist, only the third restriction, the table name, is given, and the
		' others stay open.
		Dim criteria() As String = {Nothing, Nothing, Nothing, Nothing}
		criteria(2) = tablename
		schem = dbcn.GetSchema("Columns", criteria)

		columnlist.Clear()
		no = 0
		For ix = 0 To schem.Rows.Count - 1
			' Init runs first, so the DBNull tests below leave 0 in DECIMAL_DIGITS and
			' NUM_PREC_RADIX for columns where they are NULL, such as text columns.
			work.Init()
			work.C_TABLE_CAT = schem.Rows.Item(ix)("TABLE_CAT").ToString
			work.C_TABLE_SCHEM = schem.Rows.Item(ix)("TABLE_SCHEM").ToString
			work.C_TABLE_NAME = schem.Rows.Item(ix)("TABLE_NAME").ToString
			work.C_COLUMN_NAME = schem.Rows.Item(ix)("COLUMN_NAME").ToString
			' DATA_TYPE, COLUMN_SIZE, BUFFER_LENGTH, NULLABLE, SQL_DATA_TYPE and ORDINAL_POSITION
			' are assigned without a DBNull test, through implicit conversion to each field's
			' type.
			work.C_DATA_TYPE = schem.Rows.Item(ix)("DATA_TYPE")
			work.C_TYPE_NAME = schem.Rows.Item(ix)("TYPE_NAME").ToString
			work.C_COLUMN_SIZE = schem.Rows.Item(ix)("COLUMN_SIZE")
			work.C_BUFFER_LENGTH = schem.Rows.Item(ix)("BUFFER_LENGTH")
			If IsDBNull(schem.Rows.Item(ix)("DECIMAL_DIGITS")) = False Then
				work.C_DECIMAL_DIGITS = schem.Rows.Item(ix)("DECIMAL_DIGITS")
			End If
			If IsDBNull(schem.Rows.Item(ix)("NUM_PREC_RADIX")) = False Then
				work.C_NUM_PREC_RADIX = schem.Rows.Item(ix)("NUM_PREC_RADIX")
			End If
			work.C_NULLABLE = schem.Rows.Item(ix)("NULLABLE")
			work.C_REMARKS = schem.Rows.Item(ix)("REMARKS").ToString
			work.C_COLUMN_DEF = schem.Rows.Item(ix)("COLUMN_DEF").ToString
			work.C_SQL_DATA_TYPE = schem.Rows.Item(ix)("SQL_DATA_TYPE")
			work.C_ORDINAL_POSITION = schem.Rows.Item(ix)("ORDINAL_POSITION")
			work.C_IS_NULLABLE = schem.Rows.Item(ix)("IS_NULLABLE").ToString
			' The table name restriction is a pattern, where _ stands for any character, so rows
			' of other tables that it matches are skipped too.
			If work.C_TABLE_SCHEM <> "sys" And work.C_TABLE_NAME = tablename Then
				' ORDINAL_POSITION counts from 1, so less 1 it is the field ordinal of SELECT *.
				' It runs one extra query per column.
				work.C_FRAMEWORK_TYPE = get_Framwork_Type(dbcn, tablename, work.C_ORDINAL_POSITION - 1)
				' no advances only for kept columns, so C_NO runs 1, 2, 3 with no gaps even when
				' rows of other tables were skipped.
				no += 1
				work.C_NO = no
				columnlist.Add(work)
			End If
		Next
	End Sub
	''' <summary>
	''' ADO.NETデータ型を取得
	''' </summary>
	''' <param name="dbcn">DBコネクション</param>
	''' <param name="tablename">table名</param>
	''' <param name="COLUMN_index">Schema情報の時のカラムindex</param>
	''' <returns>ADO.NETデータ型</returns>
	Public Shared Function get_Framwork_Type(ByRef dbcn As OdbcConnection, tablename As String, COLUMN_index As Integer) As String
		' Returns the .NET type name of one result column of the table, or "" when the query
		' fails. The index is zero-based: ORDINAL_POSITION 3 arrives as 2 and selects the third
		' column of SELECT *.
		Dim Framework_type As String = ""
		Dim sql As String
		Dim reader As OdbcDataReader
		' TOP 1 limits the rows, and the table name is bracket-quoted with each ] doubled, as in
		' Get_table_line_counts. Only the column types are needed, so no row is read.
		sql = "SELECT TOP 1 * FROM [" & Replace(tablename, "]", "]]") & "]"
		reader = DBoneread(dbcn, sql)
		If reader IsNot Nothing Then
			Try
				' GetFieldType returns a Type, and ToString gives its full name, such as
				' System.Int32 or System.Byte[]. Those are the key values of data_type, so the
				' result can be passed straight to get_data_type.
				Framework_type = reader.GetFieldType(COLUMN_index).ToString
			Finally
				' Finally closes the reader even when the index is out of range and GetFieldType
				' throws. The exception still reaches the caller.
				reader.Close()
			End Try
		End If
		Return Framework_type
	End Function
	''' <summary>
	''' 参照結果をテキスト出力
	''' </summary>
	''' <param name="dbcn">DB接続</param>
	''' <param name="sql">実行SQL文</param>
	''' <param name="fullpathfilename">full出力file</param>
	''' <returns></returns>
	Public Shared Function db_outtext(ByRef dbcn As OdbcConnection, sql As String, fullpathfilename As String) As Boolean
		' Runs sql and writes the result to fullpathfilename as comma-separated text: a header
		' line of column names, then one line per row. It returns True only when the file was
		' written in full.
		Dim reader As OdbcDataReader
		Dim field_value As String
		Dim intext As String
		Dim col As Integer
		' Encoding.Default is the platform's default text encoding, so the file's bytes depend on
		' the machine that runs the export.
		Dim enc As System.Text.Encoding = System.Text.Encoding.Default

		' Stays False when the query fails or returns no columns. In both cases no file is created
		' or overwritten.
		db_outtext = False

		reader = DBread(dbcn, sql)
		If reader IsNot Nothing Then
			Try
				intext = ""
				' A statement that returns no result set has FieldCount 0 and skips the write
				' entirely.
				If reader.FieldCount > 0 Then
					' The second argument False overwrites any existing file instead of appending.
					' The Using block closes the file before the function sets True.
					Using sr As New System.IO.StreamWriter(fullpathfilename, False, enc)

						For col = 0 To reader.FieldCount - 1
							If col <> 0 Then
								intext &= ","
							End If
							' Header names are written without the quoting applied to row values
							' below.
							intext &= reader.GetName(col)
						Next
						sr.WriteLine(intext)

						' Each row is built in full in intext and written as one line, so a line
						' holds exactly FieldCount fields.
						While reader.Read
							intext = ""
							For col = 0 To reader.FieldCount - 1
								If col <> 0 Then
									intext &= ","
								End If
								' A value with a comma, a quote or a line break is quoted, its
								' quotes doubled, so that it stays one field.
								field_value = reader.GetValue(col).ToString
								' For example, the value 10,5 is written as "10,5", while 105 is
								' written unquoted. A NULL value gives an empty string from
								' ToString, so it leaves an empty field.
								If field_value.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
									field_value = """" & gplib.gpbase.cnvcsvtext(field_value) & """"
								End If
								intext &= field_value
							Next
							sr.WriteLine(intext)
						End While
					End Using
					' Reached only after every row has been written and the file is closed. An
					' exception while reading skips this line and leaves through Finally.
					db_outtext = True
				End If
			Finally
				' The reader is closed when the file is complete, or when a row fails, freeing the
				' connection for the next command.
				reader.Close()
			End Try
		End If


	End Function
End Class
