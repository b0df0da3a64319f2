' Declares an empty friend class in the CreateHelp namespace, with no members.
Option Strict On
Option Explicit On 

Namespace CreateHelp

   Friend Class clsXMLNames

   End Class

End Namespace
