''' <summary>
''' Declares a class with no members, fields or behavior.
''' </summary>
Class RepManifiesto

End Class
