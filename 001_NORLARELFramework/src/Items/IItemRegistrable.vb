' Lets keyed items save their state to, and reload it from, a Windows registry key.
Imports Microsoft.Win32

Namespace Items

    Public Interface IItemRegistrable
        Inherits IItem
        Sub SaveToReg(ByVal regKey As RegistryKey)
        Sub LoadFromReg(ByVal regKey As RegistryKey)
    End Interface

End Namespace
