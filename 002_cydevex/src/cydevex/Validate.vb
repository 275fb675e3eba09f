Namespace CYDEVEX

' Each record form calls Me.Validate() before it saves, so that the text still being typed in the box
' with the focus goes into the record. Mono's ContainerControl.Validate does nothing ("not yet
' implemented") and that text was lost: the forms validate all their boxes here instead, which
' writes the same values on Windows and under Mono.

Partial Class cantos
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function
End Class

Partial Class caracteristicas
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function
End Class

Partial Class despesas
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function
End Class

Partial Class doencas
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function
End Class

Partial Class outrocriatorio
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function
End Class

Partial Class passaros
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function
End Class

Partial Class pessoas
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function
End Class

Partial Class reproducao
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function
End Class

Partial Class subespecies
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function
End Class

Partial Class vendas
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function
End Class

End Namespace
