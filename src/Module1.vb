''' <summary>
''' Declares a module with no members, so it adds no behavior or shared state.
''' </summary>
Module Module1

End Module
