Module ResourceHelper
#Region " Icon Programming - imitated VB6, default namespace "
    '// A name with no image of its own gets the blank placeholder resource "<assembly>.Ico."

    '// Return a drawing image with the icon "name" from the namespace
    Public Function LoadImage(ByVal name As String) As System.Drawing.Image
        '// Imitating VB6
        Dim assemblyName As String = Reflection.Assembly.GetExecutingAssembly.GetName.Name
        Return Drawing.Image.FromStream(If(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(assemblyName & ".Ico." & name), System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(assemblyName & ".Ico.")))
    End Function

    '// Return a drawing icon with the icon "name" from the namespace
    Public Function LoadIcon(ByVal name As String) As System.Drawing.Icon
        '// Imitating VB6
        Dim assemblyName As String = Reflection.Assembly.GetExecutingAssembly.GetName.Name
        Return New Drawing.Icon(If(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(assemblyName & ".Ico." & name), Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(assemblyName & ".Ico.")))
    End Function

#End Region

    Public Function DbNullToDefault(ByVal value As Object, Optional ByVal defaultValue As Object = Nothing) As Object
        If TypeOf value Is System.DBNull Then
            If defaultValue Is Nothing Then
                Return System.String.Empty
            Else
                Return defaultValue
            End If
        Else
            Return value
        End If
    End Function

End Module
