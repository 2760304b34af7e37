' Marks the nested store so that Item serves as its default member.
Imports System.Reflection

Namespace SystemInventory
Partial Friend NotInheritable Class BigNumberMath
<DefaultMember("Item")>
Partial Friend NotInheritable Class ItemStore

    Private _items As Object

End Class
End Class
End Namespace
