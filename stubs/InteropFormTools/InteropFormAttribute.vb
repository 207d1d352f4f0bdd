' Stand-in for the InteropForm attribute of Microsoft.InteropFormTools, which no package registry
' serves. It only marks a form as one meant for VB6 hosts; nothing here reads it.

<AttributeUsage(AttributeTargets.Class)>
Public NotInheritable Class InteropFormAttribute
    Inherits System.Attribute
End Class
