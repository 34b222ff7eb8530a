Module modRegistryFunctions
    Public Function GetRegSetting(ByVal strKey As String, Optional ByVal DefaultValue As String = "") As String

        ' DESC: Searches in registry for a key and if no key is found it returns a Defaultvalue
        '       If a Defaultvalue is not specified the function returns nothing
        '
        Dim strValue As String = My.Computer.Registry.GetValue(ROOT_KEY, strKey, DefaultValue)
        ' A missing value and an empty stored value both fall back to DefaultValue, because
        ' Nothing compares equal to "" here.
        If strValue = "" Then strValue = DefaultValue
        Return strValue
    End Function

    Public Sub SaveRegSetting(ByVal strKey As String, ByVal strValue As String)

        ' DESC: Saves a key/value pair in the registry
        '
        My.Computer.Registry.SetValue(ROOT_KEY, strKey, strValue)
    End Sub

End Module
