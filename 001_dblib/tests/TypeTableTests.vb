Imports dblib.dbbase
Imports Xunit

''' <summary>
''' get_data_type maps a .NET type name to a VB type name, an initial value and a class.
''' get_DBd_type maps a database code and a native type name to a framework type and a class. The
''' classes seen here are 1 for numbers, 2 Boolean, 3 DateTime, 4 String and 5 Byte[].
''' </summary>
Public Class TypeTableTests

    <Fact>
    Public Sub Get_data_type_looks_up_the_framework_type()
        Dim int32 As d_type = get_data_type("System.Int32")
        Assert.Equal("Integer", int32.型)
        Assert.Equal(1, int32.type_class)
        ' Byte[] and Object share the name Object; the framework type tells them apart.
        Assert.Equal(5, get_data_type("System.Byte[]").type_class)
        Assert.Equal("Nothing", get_data_type("System.Object").初期値)
        Assert.Equal(3, get_data_type("System.DateTime").type_class)
        Assert.Equal(4, get_data_type("System.String").type_class)
        ' A framework type outside the table gives an empty 型, which Set_table_class uses to leave
        ' a column out.
        Assert.Equal("", get_data_type("System.TimeSpan").型)
    End Sub

    ''' <summary>
    ''' The codes are the ones Scrn_DB.Set_connectstr switches on: S SQL Server, A Access, O Oracle,
    ''' M MySQL, P PostgreSQL.
    ''' </summary>
    <Theory>
    <InlineData("S", "int", "System.Int32", 1)>
    <InlineData("S", "nvarchar", "System.String", 4)>
    <InlineData("S", "tinyint", "System.Byte", 1)>
    <InlineData("A", "BIT", "System.Boolean", 2)>
    <InlineData("A", "LONGBINARY", "System.Byte[]", 5)>
    <InlineData("O", "VARCHAR2", "System.String", 4)>
    <InlineData("O", "BINARY_DOUBLE", "System.Double", 1)>
    <InlineData("M", "INT", "System.Int32", 1)>
    <InlineData("P", "bigint", "System.Int64", 1)>
    <InlineData("A", "DATETIME", "System.DateTime", 3)>
    Public Sub Get_DBd_type_uses_the_table_of_the_database_code(code As String, type_name As String, framework As String, type_class As Integer)
        Dim work As DBd_type = get_DBd_type(code, type_name)
        Assert.Equal(type_name, work.型)
        Assert.Equal(framework, work.Framework型)
        Assert.Equal(type_class, work.type_class)
        ' CSV input checks a value by the class of the column's framework type.
        Assert.Equal(type_class, get_data_type(work.Framework型).type_class)
    End Sub

    <Fact>
    Public Sub Get_DBd_type_of_an_unknown_code_or_type_is_empty()
        ' An unknown code gives an empty result whose 型 is Nothing, and a known code with an
        ' unknown name gives class 0. Access has no entry named int, so its 型 is "".
        Assert.Equal(0, get_DBd_type("X", "int").type_class)
        Assert.Null(get_DBd_type("X", "int").型)
        Assert.Equal(0, get_DBd_type("S", "nosuch").type_class)
        Assert.Equal("", get_DBd_type("A", "int").型)
    End Sub

End Class
