' TEMPORARY SKELETON (replaced by the database stand-in)
Namespace Global.ADOX
    Public Enum DataTypeEnum
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum
    Public Enum KeyTypeEnum
        adKeyPrimary = 1
        adKeyForeign = 2
        adKeyUnique = 3
    End Enum
    Public Enum ColumnAttributesEnum
        adColFixed = 1
        adColNullable = 2
    End Enum
    Public Enum RuleEnum
        adRINone = 0
        adRICascade = 1
    End Enum
    Public Enum AllowNullsEnum
        adIndexNullsDisallow = 0
    End Enum
    Public Class Catalog
        Public Function Create(s As String) As Object
            Return Nothing
        End Function
        Public Tables As Object
    End Class
    Public Class Table
        Public Name As String
        Public Columns As Object
        Public Keys As Object
        Public Indexes As Object
    End Class
    Public Class Column
        Public Name As String
        Public Type As DataTypeEnum
        Public DefinedSize As Integer
        Public Attributes As ColumnAttributesEnum
        Public ParentCatalog As Catalog
        Public Properties As Object
        Public RelatedColumn As String
    End Class
    Public Class Key
        Public Name As String
        Public Type As KeyTypeEnum
        Public RelatedTable As String
        Public UpdateRule As RuleEnum
        Public DeleteRule As RuleEnum
        Public Columns As Object
    End Class
    Public Class Index
        Public Name As String
        Public Unique As Boolean
        Public IndexNulls As AllowNullsEnum
        Public Columns As Object
    End Class
    Public Class Group
    End Class
End Namespace
Namespace Global.ADODB
    Public Class Placeholder
    End Class
End Namespace
