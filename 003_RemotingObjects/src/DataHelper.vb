Imports System.Drawing
Module DataHelper
    Public Function LoadResourceImage(ByVal s As String) As Image
        Dim assemblyname As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        Return Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(assemblyname & ".GraphicResources." & s))
    End Function

    Public Function ReplaceDbNull(ByVal fr As Object, Optional ByVal t As Object = Nothing) As Object
        '=====================================================================
        ' ReplaceDbNull
        '---------------------------------------------------------------------
        ' Unlike standard nz function, this function takes DBNull values only.
        ' If fr is a DBNull value, t is returned.
        ' If t is missing ReplaceDbNull returns "".
        '=====================================================================
        If TypeOf (fr) Is DBNull Then
            If t Is Nothing Then
                Return String.Empty
            End If
            Return t
        End If
        Return fr
    End Function
End Module
