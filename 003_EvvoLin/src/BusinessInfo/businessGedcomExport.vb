' Declares an empty public class with no members or behavior.
Namespace BusinessInfo
Public Class BusinessGedcomExport
End Class
End Namespace
