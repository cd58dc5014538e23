''' <summary>
''' Public module-level variables, shared project-wide and usable without qualifying the module
''' name.
''' </summary>
Module mdule1
    Public f1 As fmain
    Public f2 As Form2
    Public f3 As Form3
    Public f8 As Form8
    Public f7 As Form7
End Module
