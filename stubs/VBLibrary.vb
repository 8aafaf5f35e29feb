' Stand-in for VBLibrary, the VB6 migration support that the project is built on: the
' members that the project calls, on top of the matching Windows Forms controls.
Namespace VBLibrary

    ''' <summary>Names the VB6 class (its ProgId) that a migrated class stands for.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class VB6ObjectAttribute
        Inherits Attribute
        Public Sub New(ByVal pProgId As String)
        End Sub
    End Class

    Public Module VB6VariantMethods
        ''' <summary>VB6's IsNull: True for a database NULL.</summary>
        Public Function IsNull6(ByVal pValor As Object) As Boolean
            Return TypeOf pValor Is DBNull
        End Function
    End Module

End Namespace
