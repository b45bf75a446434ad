''' <summary>
''' Restricts what a register file may contain to the types that its Save writes: an ArrayList of
''' ListViewItems with their subitems, fonts, colours and groups. Any other type throws, and the
''' Open and Add handlers turn that into their error message.
''' </summary>
Public NotInheritable Class RanduriBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Private Shared ReadOnly tipuriPermise As String() = { _
        "System.Collections.ArrayList", _
        "System.Object[]", _
        "System.Windows.Forms.ListViewItem", _
        "System.Windows.Forms.ListViewItem+ListViewSubItem", _
        "System.Windows.Forms.ListViewItem+ListViewSubItem+SubItemStyle", _
        "System.Windows.Forms.ListViewGroup", _
        "System.Windows.Forms.HorizontalAlignment", _
        "System.Drawing.Color", _
        "System.Drawing.Font", _
        "System.Drawing.FontStyle", _
        "System.Drawing.GraphicsUnit"}

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        If Array.IndexOf(tipuriPermise, typeName) >= 0 Then
            ' Only the simple assembly name is compared, so files written under another framework
            ' build still bind.
            Dim numeAsamblare As String = New System.Reflection.AssemblyName(assemblyName).Name
            For Each asm As System.Reflection.Assembly In New System.Reflection.Assembly() {GetType(Object).Assembly, GetType(ListViewItem).Assembly, GetType(Color).Assembly}
                If asm.GetName().Name = numeAsamblare Then
                    Dim t As Type = asm.GetType(typeName)
                    If t IsNot Nothing Then Return t
                End If
            Next
        End If
        Throw New System.Runtime.Serialization.SerializationException(typeName)
    End Function
End Class
