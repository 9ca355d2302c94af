' Stand-in for Microsoft.VisualBasic.PowerPacks, written for GalbeRen: the real library cannot be
' had here. Only what the program's designers and code use.

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>Whether a shape's inside is left clear or filled with its BackColor.</summary>
    Public Enum BackStyle
        Transparent = 0
        Opaque = 1
    End Enum

End Namespace
