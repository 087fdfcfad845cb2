' Stand-in for the radio on its programming cable. The radio's memory is a text file of NAME=value
' lines, named by the environment variable CYNEVIK_RADIO: the RadioData fields and the model values
' by their names.
Module RadioCable

    ' Reads the radio into RadioData and the model values.
    Public Sub ReadRadio()
        For Each line As String In IO.File.ReadAllLines(Environment.GetEnvironmentVariable("CYNEVIK_RADIO"))
            Dim pair() As String = line.Split(New Char() {"="c}, 2)
            If pair.Length < 2 Then Continue For
            ' The model values are the module's own shared fields, set with no instance.
            For Each target As Object In New Object() {RadioData.ReadOnlys, RadioData.Hidden, RadioData.UserPrefs, GetType(modMain)}
                Dim owner As Type = If(TypeOf target Is Type, target, target.GetType())
                Dim field As Reflection.FieldInfo = owner.GetField(pair(0).Trim())
                If field IsNot Nothing Then field.SetValue(If(field.IsStatic, Nothing, target),
                    Convert.ChangeType(pair(1).Trim(), field.FieldType, Globalization.CultureInfo.InvariantCulture))
            Next
        Next
    End Sub

End Module
