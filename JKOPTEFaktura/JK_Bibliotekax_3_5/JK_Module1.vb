Public Module JK_Module1
    ''' <summary>
    ''' The program's options: each entry is String() {registry name, default value}.
    ''' </summary>
    Public DGV_Par_Dodatkowe As New ArrayList
End Module
